' Stand-in for the business-object framework whose MicroFour.StrataFrame namespaces src/ imports:
' the business object base that MoviesBO builds on. It holds the rows of one table in a DataTable,
' keeps the current row and the editing state, checks the rules and hands reads and writes to the
' stand-in data layer (DbfDataLayer). Not the framework itself.

Namespace MicroFour.StrataFrame.Business

    Public MustInherit Class BusinessLayer
        Inherits Component

        Private ReadOnly _Table As New DataTable()
        Private ReadOnly _BrokenRules As New Dictionary(Of String, String)
        Private _Index As Integer
        Private _RequiredFields As New RequiredFieldsCollection()
        Private _ParentRelationship As IBusinessParentRelationship

        ''' <summary>Raised when the current row, its values or the editing state change.</summary>
        Public Event CurrentDataChanged As EventHandler
        Public Event CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)
        Public Event SetDefaultValues()
        ''' <summary>Raised first by Save, for bound controls to hand back what is typed but not yet taken.</summary>
        Friend Event Saving As EventHandler

        Public Sub New()
            _Table.Columns.AddRange(Me.CreateTableSchema())
        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            Me.New()
        End Sub

        Public Property PrimaryKeyIsAutoIncremented As Boolean
        Public Property ParentContainer As ContainerControl
        Public Property SynchronizingObject As ISynchronizeInvoke
        Public Property RetrieveConcurrencyRowHandler As Object

        Public Overridable Property RequiredFields() As RequiredFieldsCollection
            Get
                Return _RequiredFields
            End Get
            Set(ByVal value As RequiredFieldsCollection)
                _RequiredFields = value
            End Set
        End Property

        Public Overridable Property ParentRelationship() As IBusinessParentRelationship
            Get
                Return _ParentRelationship
            End Get
            Set(ByVal value As IBusinessParentRelationship)
                _ParentRelationship = value
            End Set
        End Property

        Protected MustOverride ReadOnly Property AllFieldNames() As String
        Public MustOverride ReadOnly Property Database() As String
        Public MustOverride ReadOnly Property PrimaryKeyFields() As String()
        Public MustOverride ReadOnly Property TableName() As String
        Public MustOverride ReadOnly Property TableSchema() As String
        Protected MustOverride Function CreateTableSchema() As DataColumn()
        Public MustOverride ReadOnly Property AllFieldsList() As List(Of String)
        Public MustOverride ReadOnly Property FieldDbTypes() As Dictionary(Of String, DbType)
        Public MustOverride ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
        Public MustOverride ReadOnly Property FieldLengths() As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
        Public MustOverride Function GetFieldEnumType() As Type
        Protected MustOverride Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As Security.PermissionInfo) As CheckFieldSecurityEventArgsBase
        Protected MustOverride Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
        Protected MustOverride ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        Protected MustOverride ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary

        ''' <summary>The current row, or Nothing when the table has no rows.</summary>
        Public ReadOnly Property CurrentRow() As DataRow
            Get
                If _Index < _Table.Rows.Count Then Return _Table.Rows(_Index)
                Return Nothing
            End Get
        End Property

        ''' <summary>The rows held in memory, saved and unsaved.</summary>
        Public ReadOnly Property CurrentDataTable() As DataTable
            Get
                Return _Table
            End Get
        End Property

        ''' <summary>True after Add or Edit, until Save or Undo.</summary>
        Public ReadOnly Property IsEditing As Boolean

        ''' <summary>A field of the current row, read and written through the PropertyDescriptors.</summary>
        Friend Property FieldValue(ByVal field As String) As Object
            Get
                If Me.CurrentRow Is Nothing Then Return Nothing
                Return Me.PropertyDescriptors(field).GetValue(Me)
            End Get
            Set(ByVal value As Object)
                Me.PropertyDescriptors(field).SetValue(Me, value)
            End Set
        End Property

        ''' <summary>The broken rules of a field, one a line, or an empty string.</summary>
        Friend Function BrokenRule(ByVal field As String) As String
            Dim text As String = Nothing
            If Not _BrokenRules.TryGetValue(field, text) Then Return ""
            Return text
        End Function

        Protected Sub FillDataTable(ByVal sql As String)
            _Table.Clear()
            DbfDataLayer.Fill(sql, _Table)
            _Table.AcceptChanges()
            _IsEditing = False
            Me.MoveTo(0)
        End Sub

        Protected Function ExecuteScalar(ByVal command As Object) As Object
            Return DbfDataLayer.ExecuteScalar(command.CommandText)
        End Function

        Public Sub MoveFirst()
            Me.MoveTo(0)
        End Sub

        Public Sub MovePrevious()
            Me.MoveTo(_Index - 1)
        End Sub

        Public Sub MoveNext()
            Me.MoveTo(_Index + 1)
        End Sub

        Public Sub MoveLast()
            Me.MoveTo(_Table.Rows.Count - 1)
        End Sub

        Private Sub MoveTo(ByVal index As Integer)
            _Index = Math.Max(0, Math.Min(index, _Table.Rows.Count - 1))
            RaiseEvent CurrentDataChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Adds a row whose columns hold their type's empty value, makes it current and lets the
        ''' handlers of SetDefaultValues fill it.
        ''' </summary>
        Public Sub Add()
            Dim row As DataRow = _Table.NewRow()
            For Each column As DataColumn In _Table.Columns
                row(column) = If(column.DataType Is GetType(String), "", Activator.CreateInstance(column.DataType))
            Next
            _Table.Rows.Add(row)
            _Index = _Table.Rows.Count - 1
            _IsEditing = True
            RaiseEvent SetDefaultValues()
            RaiseEvent CurrentDataChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub Edit()
            If Me.CurrentRow Is Nothing Then Return
            _IsEditing = True
            RaiseEvent CurrentDataChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Deletes the current row from the table file at once.</summary>
        Public Sub DeleteCurrentRow()
            If Me.CurrentRow Is Nothing Then Return
            Me.CurrentRow.Delete()
            Me.WriteChanges()
        End Sub

        ''' <summary>
        ''' Checks the rules on the current row; with none broken, writes the added, changed and
        ''' deleted rows to the table file. Returns whether it saved.
        ''' </summary>
        Public Function Save() As Boolean
            RaiseEvent Saving(Me, EventArgs.Empty)
            _BrokenRules.Clear()
            If Me.CurrentRow IsNot Nothing Then
                For Each field As RequiredField In Me.RequiredFields
                    If Convert.ToString(Me.CurrentRow(field.FieldName)).Trim() = "" Then Me.AddBrokenRule(field.FieldName, "This field is required.")
                Next
                RaiseEvent CheckRulesOnCurrentRow(New CheckRulesEventArgs())
            End If
            If _BrokenRules.Count > 0 Then
                RaiseEvent CurrentDataChanged(Me, EventArgs.Empty)
                Return False
            End If
            Me.WriteChanges()
            Return True
        End Function

        ''' <summary>Drops the unsaved changes; an added row goes away.</summary>
        Public Sub Undo()
            _Table.RejectChanges()
            _BrokenRules.Clear()
            _IsEditing = False
            Me.MoveTo(_Index)
        End Sub

        Private Sub WriteChanges()
            DbfDataLayer.Save(Me.TableName, _Table, Me.PrimaryKeyFields(0))
            _Table.AcceptChanges()
            _IsEditing = False
            Me.MoveTo(_Index)
        End Sub

        Protected Sub AddBrokenRule(ByVal field As System.Enum, ByVal errorMessage As String)
            Me.AddBrokenRule(field.ToString(), errorMessage)
        End Sub

        Protected Sub AddBrokenRule(ByVal fieldName As String, ByVal errorMessage As String)
            Dim text As String = Me.BrokenRule(fieldName)
            _BrokenRules(fieldName) = If(text = "", errorMessage, text & Environment.NewLine & errorMessage)
        End Sub

        ''' <summary>The stand-in has no localized messages, so the key is the message.</summary>
        Protected Sub AddBrokenRuleByKey(ByVal field As System.Enum, ByVal errorMessageKey As String)
            Me.AddBrokenRule(field, errorMessageKey)
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal fieldName As String, ByVal errorMessageKey As String)
            Me.AddBrokenRule(fieldName, errorMessageKey)
        End Sub

    End Class

End Namespace
