' Maps a four-column movies table onto a business object. The base BusinessLayer holds the rows,
' and the typed properties mv_pk, mv_title, mv_length and mv_year read and write its current row
' by column name. A shared constructor builds class-wide tables of field names, types, lengths and
' property descriptors once, and every instance returns those same objects through its overrides.
' Each constructor runs InitializeComponent, which marks mv_title as required and turns off
' auto-incremented keys, and then AddHandlers. After that, when the base raises SetDefaultValues,
' mv_pk is filled from GetNextPK. FillAll loads the whole table.
Imports MicroFour.StrataFrame.Business

<Serializable()> _
Public Class MoviesBO
    Inherits MicroFour.StrataFrame.Business.BusinessLayer

#Region " Component Designer generated code "

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on both paths, whether disposing is True or False and whether or
        ' not a container exists.
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub InitializeComponent()
        Dim RequiredField1 As MicroFour.StrataFrame.Business.RequiredField = New MicroFour.StrataFrame.Business.RequiredField()
        '
        'MoviesBO
        '
        Me.PrimaryKeyIsAutoIncremented = False
        RequiredField1.FieldName = "mv_title"
        RequiredField1.FieldType = System.Data.SqlDbType.Text
        Me.RequiredFields.AddRange(New MicroFour.StrataFrame.Business.RequiredField() {RequiredField1})
    End Sub

#End Region

#Region " Designer Property Overrides "

    ''' <summary>
    ''' Hidden from designer serialization and from the property grid, so the required field set in
    ''' InitializeComponent is not written out by the designer a second time. Both accessors only
    ''' pass through to the base.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Overrides Property RequiredFields() As MicroFour.StrataFrame.Business.RequiredFieldsCollection
        Get
            Return MyBase.RequiredFields
        End Get
        Set(ByVal value As MicroFour.StrataFrame.Business.RequiredFieldsCollection)
            MyBase.RequiredFields = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden in the same way as RequiredFields. Get and Set forward to the base without change.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Overrides Property ParentRelationship() As MicroFour.StrataFrame.Business.IBusinessParentRelationship
        Get
            Return MyBase.ParentRelationship
        End Get
        Set(ByVal value As MicroFour.StrataFrame.Business.IBusinessParentRelationship)
            MyBase.ParentRelationship = value
        End Set
    End Property

#End Region

#Region " Business Layer Property Overrides "

    ''' <summary>
    ''' Bracketed list in the same order as AllFieldsList, CreateTableSchema and the enum. Adding a
    ''' column means changing this string, those lists, the descriptors and the shared constructor
    ''' together.
    ''' </summary>
    Protected Overrides ReadOnly Property AllFieldNames() As String
        Get
            Return "[mv_pk],[mv_title],[mv_length],[mv_year]"
        End Get
    End Property

    Public Overrides ReadOnly Property Database() As String
        Get
            Return "movies.dbf"
        End Get
    End Property

    ''' <summary>
    ''' Shared by all instances and returned directly by PrimaryKeyFields. Changing an element of
    ''' the returned array changes it for every MoviesBO.
    ''' </summary>
    Private Shared _PrimaryKeyFields() As String = {"mv_pk"}

    Public Overrides ReadOnly Property PrimaryKeyFields() As String()
        Get
            Return _PrimaryKeyFields
        End Get
    End Property

    ''' <summary>
    ''' The SQL in FillAll and GetNextPK writes the table name as a literal rather than reading this
    ''' property, so a rename has to touch those strings as well.
    ''' </summary>
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "movies"
        End Get
    End Property

    Public Overrides ReadOnly Property TableSchema() As String
        Get
            Return "dbo"
        End Get
    End Property

#End Region

#Region " Table Schema / Relationship Override "

    ''' <summary>
    ''' Create a data table schema
    ''' </summary>
    ''' <returns>Array of DataColumns representing the table schema</returns>
    Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
        ' Dim ar(3) gives four slots, indexes 0 to 3, one per column. mv_year is a String column
        ' here, matching its String property and its AnsiString entry in FieldDbTypes.
        Dim ar(3) As System.Data.DataColumn
        ar(0) = New System.Data.DataColumn("mv_pk", GetType(Int32))
        ar(1) = New System.Data.DataColumn("mv_title", GetType(String))
        ar(2) = New System.Data.DataColumn("mv_length", GetType(Int32))
        ar(3) = New System.Data.DataColumn("mv_year", GetType(String))
        Return ar
    End Function
#End Region

#Region " Broken Rules "

    ''' <summary>
    ''' The enum value is passed to the base as System.Enum. The string overload below accepts a
    ''' column name as plain text instead.
    ''' </summary>
    Protected Overloads Sub AddBrokenRule(ByVal Field As MoviesBOFieldNames, ByVal ErrorMessage As String)
        MyBase.AddBrokenRule(CType(Field, System.Enum), ErrorMessage)
    End Sub

    Protected Overloads Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
        MyBase.AddBrokenRule(FieldName, ErrorMessage)
    End Sub

    ''' <summary>
    ''' Same pairing as AddBrokenRule, but it forwards ErrorMessageKey to the base's ByKey method in
    ''' place of message text.
    ''' </summary>
    Protected Overloads Sub AddBrokenRuleByKey(ByVal Field As MoviesBOFieldNames, ByVal ErrorMessageKey As String)
        MyBase.AddBrokenRuleByKey(CType(Field, System.Enum), ErrorMessageKey)
    End Sub

    Protected Overloads Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
        MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
    End Sub

#End Region

#Region " Field Information "

    ''' <summary>
    ''' These shared tables are filled once by the shared constructor and returned by the overrides
    ''' below, so every instance sees the same objects. Each is keyed by column name, and those keys
    ''' must match AllFieldNames.
    ''' </summary>
    Private Shared _AllFieldsList As System.Collections.Generic.List(Of String)
    Private Shared _FieldDbTypes As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
    Private Shared _FieldEnums As MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary
    Private Shared _FieldLengths As System.Collections.Generic.Dictionary(Of String, Integer)
    ''' <summary>
    ''' Values are OleDbType members widened to Integer.
    ''' </summary>
    Private Shared _FieldNativeDbTypes As System.Collections.Generic.Dictionary(Of String, Integer)
    ''' <summary>
    ''' Created empty in the shared constructor, so no field has a permission key.
    ''' </summary>
    Private Shared _FieldPermissionKeys As System.Collections.Generic.Dictionary(Of String, String)

    Public Overrides ReadOnly Property AllFieldsList() As System.Collections.Generic.List(Of String)
        Get
            Return _AllFieldsList
        End Get
    End Property

    Public Overrides ReadOnly Property FieldDbTypes() As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
        Get
            Return _FieldDbTypes
        End Get
    End Property

    Public Overrides ReadOnly Property FieldEnums() As MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary
        Get
            Return _FieldEnums
        End Get
    End Property

    Public Overrides ReadOnly Property FieldLengths() As System.Collections.Generic.Dictionary(Of String, Integer)
        Get
            Return _FieldLengths
        End Get
    End Property

    Public Overrides ReadOnly Property FieldNativeDbTypes() As System.Collections.Generic.Dictionary(Of String, Integer)
        Get
            Return _FieldNativeDbTypes
        End Get
    End Property

    Public Overrides ReadOnly Property FieldPermissionKeys() As System.Collections.Generic.Dictionary(Of String, String)
        Get
            Return _FieldPermissionKeys
        End Get
    End Property

#End Region

#Region " Data Field Properties "

    <System.ComponentModel.Description("mv_pk"), _
     System.ComponentModel.Browsable(False), _
     MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property mv_pk() As System.Int32
        Get
            ' Reads and writes go to CurrentRow, so the value depends on which row the base is
            ' positioned on. A DBNull in this column makes the CType unboxing throw.
            Return CType(Me.CurrentRow.Item("mv_pk"), System.Int32)
        End Get
        Set(ByVal value As System.Int32)
            Me.CurrentRow.Item("mv_pk") = value
        End Set
    End Property

    <MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("mv_title")> _
    Public Property mv_title() As System.String
        Get
            ' A DBNull value in mv_title makes this CType throw InvalidCastException rather than
            ' return Nothing.
            Return CType(Me.CurrentRow.Item("mv_title"), System.String)
        End Get
        Set(ByVal value As System.String)
            Me.CurrentRow.Item("mv_title") = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Description("mv_length"), _
     MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.Browsable(False)> _
    Public Property mv_length() As System.Int32
        Get
            ' Same unboxing as mv_pk: a DBNull value makes the cast throw.
            Return CType(Me.CurrentRow.Item("mv_length"), System.Int32)
        End Get
        Set(ByVal value As System.Int32)
            Me.CurrentRow.Item("mv_length") = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("mv_year"), _
     MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property mv_year() As System.String
        Get
            ' mv_year is stored as text, so a value such as "1999" is returned as a String, not as
            ' a number.
            Return CType(Me.CurrentRow.Item("mv_year"), System.String)
        End Get
        Set(ByVal value As System.String)
            Me.CurrentRow.Item("mv_year") = value
        End Set
    End Property

#End Region

#Region " Field Security "

    ''' <summary>
    ''' Tells the base which enum names this class's fields, so the base can map field enums back to
    ''' MoviesBOFieldNames.
    ''' </summary>
    Public Overrides Function GetFieldEnumType() As System.Type
        Return GetType(MoviesBOFieldNames)
    End Function

    Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, _
                                                                 ByVal CustomField As String, _
                                                                 ByVal PermissionKey As String, _
                                                                 ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase
        ' Builds args typed by MoviesBOFieldNames. That type is what lets the narrowing CType in
        ' OnCheckFieldSecurity succeed.
        Return New MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of MoviesBOFieldNames)(Field, CustomField, PermissionKey, Perm)
    End Function

    ''' <summary>
    ''' A typed delegate, so handlers receive the generic args without casting them.
    ''' </summary>
    Public Delegate Sub CheckFieldSecurityEventHandler(ByVal sender As Object, ByVal e As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of MoviesBOFieldNames))

    Public Event CheckFieldSecurity As CheckFieldSecurityEventHandler

    Protected Overrides Sub OnCheckFieldSecurity(ByVal e As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase)
        ' The cast holds for args created by CreateNewFieldSecurityEventArgs above, but args of
        ' any other type fail it. When no handler is attached, RaiseEvent does nothing.
        RaiseEvent CheckFieldSecurity(Me, CType(e, MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of MoviesBOFieldNames)))
    End Sub

#End Region

#Region " Custom Property Descriptors "

    ''' <summary>
    ''' Starts False. It is read and then set by AreCustomDescriptorsEvaluated, and it is shared by
    ''' every instance.
    ''' </summary>
    Private Shared _AreCustomDescriptorsEvaluated As Boolean = False
    ''' <summary>
    ''' Returned by each descriptor's ComponentType.
    ''' </summary>
    Private Shared _ComponentType As System.Type = GetType(MoviesBO)
    Private Shared _PropertyDescriptors As MicroFour.StrataFrame.Business.PropertyDescriptorDictionary

    ''' <summary>
    ''' Runs once per process, before the class is first used, after the shared field initializers
    ''' above. The capacities 9, 4 and 5 are only starting sizes and do not limit how many entries
    ''' each table can hold.
    ''' </summary>
    Shared Sub New()
        _PropertyDescriptors = New MicroFour.StrataFrame.Business.PropertyDescriptorDictionary(9)
        _PropertyDescriptors.Add("mv_pk", New Field_mv_pk_Descriptor())
        _PropertyDescriptors.Add("mv_title", New Field_mv_title_Descriptor())
        _PropertyDescriptors.Add("mv_length", New Field_mv_length_Descriptor())
        _PropertyDescriptors.Add("mv_year", New Field_mv_year_Descriptor())

        _AllFieldsList = New System.Collections.Generic.List(Of String)(4)
        _AllFieldsList.Add("mv_pk")
        _AllFieldsList.Add("mv_title")
        _AllFieldsList.Add("mv_length")
        _AllFieldsList.Add("mv_year")

        _FieldDbTypes = New System.Collections.Generic.Dictionary(Of String, System.Data.DbType)(4)
        _FieldDbTypes.Add("mv_pk", System.Data.DbType.Int32)
        _FieldDbTypes.Add("mv_title", System.Data.DbType.AnsiString)
        _FieldDbTypes.Add("mv_length", System.Data.DbType.Int32)
        _FieldDbTypes.Add("mv_year", System.Data.DbType.AnsiString)

        ' Holds five entries, not four, because CUSTOM_FIELD is added with no matching column.
        _FieldEnums = New MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary(5)
        _FieldEnums.Add("mv_pk", MoviesBOFieldNames.mv_pk)
        _FieldEnums.Add("mv_title", MoviesBOFieldNames.mv_title)
        _FieldEnums.Add("mv_length", MoviesBOFieldNames.mv_length)
        _FieldEnums.Add("mv_year", MoviesBOFieldNames.mv_year)
        _FieldEnums.Add("CUSTOM_FIELD", MoviesBOFieldNames.CUSTOM_FIELD)

        _FieldLengths = New System.Collections.Generic.Dictionary(Of String, Integer)(4)
        ' The integer columns store 0 here, while mv_title stores 50 and mv_year stores 10.
        _FieldLengths.Add("mv_pk", 0)
        _FieldLengths.Add("mv_title", 50)
        _FieldLengths.Add("mv_length", 0)
        _FieldLengths.Add("mv_year", 10)

        _FieldNativeDbTypes = New System.Collections.Generic.Dictionary(Of String, Integer)(4)
        ' Both integer columns map to OleDbType.Integer, and both text columns map to LongVarChar.
        _FieldNativeDbTypes.Add("mv_pk", System.Data.OleDb.OleDbType.Integer)
        _FieldNativeDbTypes.Add("mv_title", System.Data.OleDb.OleDbType.LongVarChar)
        _FieldNativeDbTypes.Add("mv_length", System.Data.OleDb.OleDbType.Integer)
        _FieldNativeDbTypes.Add("mv_year", System.Data.OleDb.OleDbType.LongVarChar)

        _FieldPermissionKeys = New System.Collections.Generic.Dictionary(Of String, String)(4)
    End Sub

    Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        Get
            ' Returns the old value and then sets the flag. The first read in the process gives
            ' False, and every later read, from any instance, gives True.
            Dim llReturn As Boolean = _AreCustomDescriptorsEvaluated
            _AreCustomDescriptorsEvaluated = True
            Return llReturn
        End Get
    End Property

    Protected Overrides ReadOnly Property PropertyDescriptors() As MicroFour.StrataFrame.Business.PropertyDescriptorDictionary
        Get
            Return _PropertyDescriptors
        End Get
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Every constructor ends with InitializeComponent followed by AddHandlers. This means the
    ''' required-field setup and the SetDefaultValues handler exist however the object is created.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.AddHandlers()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New( _
                    ByVal Container As System.ComponentModel.IContainer)

        MyBase.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)

        Me.InitializeComponent()
        Me.AddHandlers()

    End Sub

    Protected Sub New( _
                      ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext)

        ' Deserialization path: the base restores its state from info, and then the same two setup
        ' calls run as in the other constructors.
        MyBase.New(info, context)
        Me.InitializeComponent()
        Me.AddHandlers()

    End Sub
#End Region

#Region " Non-Generated Event Handlers "

    ''' <summary>
    ''' Called once per constructor, so each instance subscribes to each of the two base events
    ''' exactly once.
    ''' </summary>
    Private Sub AddHandlers()
        AddHandler MyBase.CheckRulesOnCurrentRow, AddressOf Me.MoviesBO_CheckRulesOnCurrentRow
        AddHandler MyBase.SetDefaultValues, AddressOf Me.MoviesBO_SetDefaultValues
    End Sub

    Private Sub MoviesBO_CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)

    End Sub

    Private Sub MoviesBO_SetDefaultValues()

        ' PrimaryKeyIsAutoIncremented is False, so the key comes from GetNextPK instead of being
        ' assigned by the database.
        Me.mv_pk = Me.GetNextPK

    End Sub
#End Region

#Region " Non-Generated Methods "

    Public Sub FillAll()

        ' Loads every row of movies through the base FillDataTable. The table name is a literal
        ' here.
        Me.FillDataTable("SELECT * FROM movies")

    End Sub

    ''' <summary>
    ''' Returns one more than the highest key, stored or held by a row added and not yet saved,
    ''' so keys 1, 2, 7 give 8, and an empty table gives 1. Two programs reading the same maximum
    ''' before either saves still get the same number.
    ''' </summary>
    Public Function GetNextPK() As Integer
        ' No connection is set on cmd; the command is handed to the business object's
        ' ExecuteScalar.
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim intNext As Integer = 0
        Dim result As Object
        cmd.CommandText = "SELECT MAX(mv_pk) FROM movies"
        result = Me.ExecuteScalar(cmd)
        ' Both Nothing and DBNull leave intNext at 0.
        If result IsNot Nothing AndAlso Not IsDBNull(result) Then
            intNext = CInt(result)
        End If
        ' Rows added before a save hold keys past the stored maximum, so the new key goes past them.
        For Each row As System.Data.DataRow In Me.CurrentDataTable.Rows
            ' Example: a stored maximum of 7 plus added rows keyed 8 and 9 gives intNext 9, so the
            ' method returns 10. Checking RowState first also keeps Deleted rows, whose current
            ' values cannot be read, out of the Max call.
            If row.RowState = System.Data.DataRowState.Added Then intNext = Math.Max(intNext, CInt(row("mv_pk")))
        Next
        ' With Integer.MaxValue as the highest key, this addition raises OverflowException under
        ' Visual Basic's default checked arithmetic.
        Return intNext + 1
    End Function
#End Region

#Region " Field Property Descriptors "

    ''' <summary>
    ''' One descriptor per column exposes that field to binding through a typed get and set on a
    ''' MoviesBO. The other three classes repeat this pattern for their own column.
    ''' </summary>
    Private Class Field_mv_pk_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Private _PropertyType As System.Type = GetType(System.Int32)

        Public Sub New()
            MyBase.New("mv_pk")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            ' component must be a MoviesBO; otherwise CType throws InvalidCastException.
            Return CType(component, MoviesBO).mv_pk
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CType converts Value at run time, so the String "12" becomes 12, while a non-numeric
            ' string throws.
            CType(component, MoviesBO).mv_pk = CType(Value, System.Int32)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                ' All four descriptors return the same shared Type, taken from _ComponentType.
                Return MoviesBO._ComponentType
            End Get
        End Property
    End Class

    Private Class Field_mv_title_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Private _PropertyType As System.Type = GetType(System.String)

        Public Sub New()
            MyBase.New("mv_title")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return CType(component, MoviesBO).mv_title
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CType to String turns a boxed number into its text, so 5 becomes "5".
            CType(component, MoviesBO).mv_title = CType(Value, System.String)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return MoviesBO._ComponentType
            End Get
        End Property
    End Class

    Private Class Field_mv_length_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Private _PropertyType As System.Type = GetType(System.Int32)

        Public Sub New()
            MyBase.New("mv_length")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return CType(component, MoviesBO).mv_length
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' Same run-time conversion as in mv_pk's SetValue: numeric strings convert to Int32,
            ' and other strings throw.
            CType(component, MoviesBO).mv_length = CType(Value, System.Int32)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return MoviesBO._ComponentType
            End Get
        End Property
    End Class

    Private Class Field_mv_year_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Private _PropertyType As System.Type = GetType(System.String)

        Public Sub New()
            MyBase.New("mv_year")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return CType(component, MoviesBO).mv_year
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' The value is converted to text, so 1999 passed as an Integer is stored as "1999".
            CType(component, MoviesBO).mv_year = CType(Value, System.String)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return MoviesBO._ComponentType
            End Get
        End Property
    End Class

#End Region

#Region " Field Names "

    ''' <summary>
    ''' Values 0 to 3 follow the column order of AllFieldsList and CreateTableSchema. CUSTOM_FIELD,
    ''' with value 4, has no column; among the tables it appears only in _FieldEnums.
    ''' </summary>
    Public Enum MoviesBOFieldNames As Integer
        mv_pk = 0
        mv_title = 1
        mv_length = 2
        mv_year = 3
        CUSTOM_FIELD = 4
    End Enum

#End Region

End Class
