Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' Holds the captions and icon settings; each Show call builds and shows a new modal dialog from
''' them.
''' </summary>
Public Class InputBoxEx
    ''' <summary>
    ''' The &amp; marks the next letter as the button's access key, so Alt+O presses OK.
    ''' </summary>
    Private _OKButtonText As String = "&OK"
    Private _CancelButtonText As String = "&Cancel"

    Private _Icon As Bitmap = Nothing
    Private _IconType As InputboxExIconType

    ' Summary:
    '     Represents the icon to be displayed on the message box.
    Public Enum InputboxExIconType
        ' Summary:
        '     No icon is displayed.
        None = 0
        '
        ' Summary:
        '     The message box contains a symbol consisting of a white X in a circle with
        '     a red background.
        ErrorIcon = 1

        '
        ' Summary:
        '     The message box contains a symbol consisting of an exclamation point in a
        '     triangle with a yellow background.
        Exclamation = 2

        FirstAid = 3

        HelpRing = 4

        Information = 5

        ''' <summary>
        ''' Shows the bitmap from the Icon property; if Icon is Nothing the icon column stays
        ''' visible but empty.
        ''' </summary>
        Custom = 6
    End Enum


    ''' <summary>
    ''' Initializes the message box
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Initiates the message box 
    ''' </summary>
    Sub New(ByVal OKButtonText As String, ByVal CancelButtonText As String)
        _OKButtonText = OKButtonText
        _CancelButtonText = CancelButtonText

    End Sub


    ''' <summary>
    ''' Displays the input box with the default title (this library name) and no default value.
    ''' </summary>
    ''' <param name="Message">Text to be displyed in the InputBox</param>
    ''' <returns>If the OK button was clicked, it retruns the Default box's value (if any), otherwise the retrun value is null </returns>
    Public Function Show(ByVal Message As String) As String

        ' The title comes from the calling application's assembly title.
        Return Me.Show(Message, My.Application.Info.Title, Nothing)

    End Function

    ''' <summary>
    ''' Displays the input box with the specified title and no default value.
    ''' </summary>
    ''' <param name="Message">Text to be displyed in the InputBox</param>
    ''' <param name="Title">The title of the inputbox</param>
    ''' <returns>If the OK button was clicked, it retruns the Default box's value (if any), otherwise the retrun value is null </returns>
    Public Function Show(ByVal Message As String, ByVal Title As String) As String
        Return Me.Show(Message, Title, Nothing)

    End Function

    ''' <summary>
    ''' Displays the input box with the specified title and default value.
    ''' </summary>
    ''' <param name="Message">Text to be displyed in the InputBox</param>
    ''' <param name="Title">The title of the inputbox</param>
    ''' <param name="DefaultText">The defualt an initial text  in input box</param>
    ''' <returns>If the OK button was clicked, it retruns the Default box's value (if any), otherwise the retrun value is null </returns>
    Public Function Show(ByVal Message As String, ByVal Title As String, ByVal DefaultText As String) As String
        ' A fresh dialog each call, so nothing from an earlier call carries over.
        Using fr As New InputBoxDialog
            fr.lblQuestion.Text = Message
            fr.txtDefault.Text = DefaultText
            fr.Text = Title
            SetTheIcon(fr)
            fr.btnOK.Text = _OKButtonText
            fr.btnCancel.Text = _CancelButtonText
            ' Blocks until the dialog closes. Enter maps to OK and Esc to Cancel through the form's
            ' AcceptButton and CancelButton.
            fr.ShowDialog()
            ' Closing with the title bar X is not OK, so it returns Nothing. OK with an empty box
            ' returns an empty string, so callers can tell it from a cancel.
            If fr.DialogResult = DialogResult.OK Then
                Return fr.txtDefault.Text
            Else
                Return Nothing
            End If
        End Using
    End Function

    ''' <summary>
    ''' Displays the input box with the specified title, default value and icon.
    ''' </summary>
    ''' <param name="Message">Text to be displyed in the InputBox</param>
    ''' <param name="Title">The title of the inputbox</param>
    ''' <param name="DefaultText">The defualt an initial text  in input box</param>
    ''' <param name="IconType">The icon to be displayed in the left side of InputBox</param>
    ''' <returns>If the OK button was clicked, it retruns the Default box's value (if any), otherwise the retrun value is null</returns>
    Public Function Show(ByVal Message As String, ByVal Title As String, ByVal DefaultText As String, ByVal IconType As InputboxExIconType) As String
        ' Runs on a new instance with this one's captions and Icon, so this instance's IconType is
        ' left unchanged.
        Dim obj As New InputBoxEx(_OKButtonText, _CancelButtonText)
        obj.Icon = _Icon
        obj.IconType = IconType
        Return obj.Show(Message, Title, DefaultText)
    End Function

    Private Sub SetTheIcon(ByVal f As InputBoxDialog)
        ' Shown first so that only None hides it. With the column hidden, the message panel is
        ' docked Fill and takes the whole width.
        f.pnlIcon.Visible = True
        Select Case _IconType
            Case InputboxExIconType.None
                f.pnlIcon.Visible = False
            Case InputboxExIconType.ErrorIcon
                f.picIcon.Image = My.Resources.NamespaceResource._Error
            Case InputboxExIconType.Exclamation
                f.picIcon.Image = My.Resources.NamespaceResource._Exclamation
            Case InputboxExIconType.FirstAid
                f.picIcon.Image = My.Resources.NamespaceResource._FirstAid
            Case InputboxExIconType.HelpRing
                f.picIcon.Image = My.Resources.NamespaceResource._HelpRing
            Case InputboxExIconType.Information
                f.picIcon.Image = My.Resources.NamespaceResource._Info
            Case InputboxExIconType.Custom
                ' Not copied; the same Bitmap object is given to the picture box.
                f.picIcon.Image = _Icon
        End Select

    End Sub
    ''' <summary>
    ''' GEts/Sets the Icon to be displayed on the InputBoxEx
    ''' </summary>
    ''' <value>A <c>InputBoxExIconType</c> value</value>
    ''' <remarks>If using a custom icon, you haev to apply the icon to ".Icon" property first</remarks>
    Public Property IconType() As InputboxExIconType
        Get
            Return _IconType
        End Get
        Set(ByVal value As InputboxExIconType)
            _IconType = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the custom icon to ba displayed on the InputBoxEx
    ''' </summary>
    ''' <value>An Icon</value>
    ''' <remarks>The <c>IconType</c> property should be set to custom and the icon shold be fitable into 32*32 space</remarks>
    Public Property Icon() As Bitmap
        Get
            Return _Icon
        End Get
        Set(ByVal value As Bitmap)
            _Icon = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the text that must be shown on OK Button
    ''' </summary>
    ''' <value>A string</value>
    Public Property OKButtonText() As String
        Get
            Return _OKButtonText
        End Get
        Set(ByVal value As String)
            _OKButtonText = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the text that must be shown on Cancel Button
    ''' </summary>
    ''' <value>A string</value>
    Public Property CancelButtonText() As String
        Get
            Return _CancelButtonText
        End Get
        Set(ByVal value As String)
            _CancelButtonText = value
        End Set
    End Property

End Class
