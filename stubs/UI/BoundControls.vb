' Stand-in for the business-object framework whose MicroFour.StrataFrame namespaces src/ imports:
' the text box and numeric box that Form1 binds to MoviesBO by BindingField and BusinessObject.
' Not the framework itself.

Namespace MicroFour.StrataFrame.UI.Windows.Forms

    Public Class Textbox
        Inherits System.Windows.Forms.TextBox

        Private ReadOnly _Binding As FieldBinding

        Public Sub New()
            _Binding = New FieldBinding(Me, Sub(value) Me.Text = CStr(value), Function() Me.Text)
        End Sub

        Public Property BindingEditable As Boolean
        Public Property BindingField As String
        Public Property BusinessObjectEvaluated As Boolean
        Public Property IgnoreManageReadOnlyState As Boolean

        Public Property BusinessObject() As Business.BusinessLayer
            Get
                Return _Binding.BusinessObject
            End Get
            Set(ByVal value As Business.BusinessLayer)
                _Binding.BusinessObject = value
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            _Binding.WriteBack()
        End Sub
    End Class

    Public Class NumericUpDown
        Inherits System.Windows.Forms.NumericUpDown

        Private ReadOnly _Binding As FieldBinding

        Public Sub New()
            _Binding = New FieldBinding(Me, Sub(value) Me.Value = CDec(value), Function() Me.Value)
        End Sub

        Public Property BindingField As String
        Public Property BusinessObjectEvaluated As Boolean
        Public Property IgnoreManageReadOnlyState As Boolean

        Public Property BusinessObject() As Business.BusinessLayer
            Get
                Return _Binding.BusinessObject
            End Get
            Set(ByVal value As Business.BusinessLayer)
                _Binding.BusinessObject = value
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            MyBase.OnValueChanged(e)
            _Binding.WriteBack()
        End Sub
    End Class

    ''' <summary>
    ''' Joins a bound control to its business object: shows the current row's field, hands back
    ''' what the user changes while the object is editing, keeps the control read-only otherwise
    ''' (unless it has IgnoreManageReadOnlyState) and shows the field's broken rule beside it.
    ''' </summary>
    Friend Class FieldBinding
        Private ReadOnly _Control As Object
        Private ReadOnly _Show As Action(Of Object)
        Private ReadOnly _Read As Func(Of Object)
        Private _BusinessObject As Business.BusinessLayer
        Private _Showing As Boolean

        Public Sub New(ByVal control As Control, ByVal show As Action(Of Object), ByVal read As Func(Of Object))
            _Control = control
            _Show = show
            _Read = read
        End Sub

        Public Property BusinessObject() As Business.BusinessLayer
            Get
                Return _BusinessObject
            End Get
            Set(ByVal value As Business.BusinessLayer)
                _BusinessObject = value
                AddHandler value.CurrentDataChanged, AddressOf Me.ShowField
                AddHandler value.Saving, Sub(sender, e) Me.WriteBack()
            End Set
        End Property

        Private Sub ShowField(ByVal sender As Object, ByVal e As EventArgs)
            _Showing = True
            _Show(_BusinessObject.FieldValue(_Control.BindingField))
            _Showing = False
            If Not _Control.IgnoreManageReadOnlyState Then _Control.ReadOnly = Not _BusinessObject.IsEditing
            Dim form As StandardForm = TryCast(_Control.FindForm(), StandardForm)
            If form IsNot Nothing Then form.ErrorProvider.SetError(_Control, _BusinessObject.BrokenRule(_Control.BindingField))
        End Sub

        Public Sub WriteBack()
            If Not _Showing AndAlso _BusinessObject IsNot Nothing AndAlso _BusinessObject.IsEditing Then _BusinessObject.FieldValue(_Control.BindingField) = _Read()
        End Sub
    End Class

End Namespace
