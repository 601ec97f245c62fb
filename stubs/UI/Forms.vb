' Stand-in for the business-object framework whose MicroFour.StrataFrame namespaces src/ imports:
' the form, header, theme, panel, group box, label and toolstrip that Form1 sets up. Looks are
' kept plain. Not the framework itself.

Namespace MicroFour.StrataFrame.UI

    Public Enum ThemedGroupBoxTitleType
        Text
    End Enum

End Namespace

Namespace MicroFour.StrataFrame.UI.Windows.Forms

    Public Enum ApplicationThemeName
        Windows7
    End Enum

    Public Enum ApplicationThemeSupport
        Enabled
    End Enum

    <AttributeUsage(AttributeTargets.Property)>
    Public Class BusinessFieldDisplayInEditorAttribute
        Inherits Attribute
    End Class

    ''' <summary>A form with one business object that its toolstrip works on.</summary>
    Public Class StandardForm
        Inherits Form

        Public Property PrimaryBusinessObject As Business.BusinessLayer

        ''' <summary>Shows each broken rule beside its bound control.</summary>
        Public ReadOnly Property ErrorProvider As New ErrorProvider()
    End Class

    ''' <summary>The band at the top of a form: a gradient with an image, a title and a detail text.</summary>
    Public Class GradientFormHeader
        Inherits Control

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property DetailText As String
        Public Property HeaderImage As Image
        Public Property ParentContainer As ContainerControl
        Public Property PropertyToLocalize As String
        Public Property Title As String

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Using back As New LinearGradientBrush(Me.ClientRectangle, Color.SteelBlue, Color.White, LinearGradientMode.Horizontal)
                e.Graphics.FillRectangle(back, Me.ClientRectangle)
            End Using
            Dim left As Integer = 8
            If Me.HeaderImage IsNot Nothing Then
                e.Graphics.DrawImage(Me.HeaderImage, left, (Me.Height - Me.HeaderImage.Height) \ 2)
                left += Me.HeaderImage.Width + 8
            End If
            Using titleFont As New Font(Me.Font.FontFamily, 12, FontStyle.Bold)
                e.Graphics.DrawString(Me.Title, titleFont, Brushes.White, left, 8)
            End Using
            e.Graphics.DrawString(Me.DetailText, Me.Font, Brushes.White, left, 34)
        End Sub
    End Class

    Public Class DefaultApplicationTheme
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property SynchronizingObject As ISynchronizeInvoke
        ''' <summary>
        ''' Theme is only stored, and nothing in this stub reads it, so the controls keep their
        ''' plain Windows Forms look. The framework's theme component applies the chosen theme to
        ''' its themed controls.
        ''' </summary>
        Public Property Theme As ApplicationThemeName
    End Class

    Public Class ThemedPanel
        Inherits Panel
    End Class

    Public Class ThemedGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Property FillBody As Boolean
        Public Property ParentContainer As ContainerControl
        Public Property ThemeSupport As ApplicationThemeSupport
        Public Property TitleStyle As ThemedGroupBoxTitleType

        Public Property Title() As String
            Get
                Return Me.Text
            End Get
            Set(ByVal value As String)
                Me.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Label
        Inherits System.Windows.Forms.Label

        Public Property IgnoreManageReadOnlyState As Boolean
        Public Property ParentContainer As ContainerControl
    End Class

    ''' <summary>New, Edit, Delete, Save, Undo and the four moves, on the parent form's primary business object.</summary>
    Public Class MaintenanceFormToolStrip
        Inherits ToolStrip

        Public Sub New()
            MyBase.New()
            ' Each button is made with its name as its text and no image. The framework's
            ' maintenance toolstrip shows its commands with icons.
            For Each name As String In New String() {"New", "Edit", "Delete", "Save", "Undo", "First", "Previous", "Next", "Last"}
                Me.Items.Add(New ToolStripButton(name, Nothing, AddressOf Me.RunCommand, name))
            Next
        End Sub

        Public Property ParentContainer As ContainerControl
        Public Property UseAlternateThemeColors As Boolean

        Private Sub RunCommand(ByVal sender As Object, ByVal e As EventArgs)
            Dim businessObject As Business.BusinessLayer = CType(Me.ParentContainer, StandardForm).PrimaryBusinessObject
            Select Case CType(sender, ToolStripItem).Name
                Case "New" : businessObject.Add()
                Case "Edit" : businessObject.Edit()
                Case "Delete" : businessObject.DeleteCurrentRow()
                Case "Save" : businessObject.Save()
                Case "Undo" : businessObject.Undo()
                Case "First" : businessObject.MoveFirst()
                Case "Previous" : businessObject.MovePrevious()
                Case "Next" : businessObject.MoveNext()
                Case "Last" : businessObject.MoveLast()
            End Select
        End Sub
    End Class

End Namespace
