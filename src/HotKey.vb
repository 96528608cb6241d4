Imports System.Windows.Forms

''' <summary>
''' Holds one shortcut: a key, the four modifier flags, a name and an ID. ModeKey passed to a
''' constructor does not set the ModeKey* flags.
''' </summary>
Public Class HotKey

    ''' <summary>
    ''' Initializes the Hotky
    ''' </summary>
    Sub New()

    End Sub

	''' <summary>
	''' Leaves the key at Keys.None and every modifier flag False.
	''' </summary>
	Sub New(ByVal Name As String)
		_Name = Name

	End Sub

    ''' <summary>
    ''' Initializes the Hotky
    ''' </summary>
    ''' <param name="ModeKey">one or more enumeration value of the <c>HotkeyModeKey</c> enumeration</param>
    ''' <param name="VirtualKey">Key to be rgistered</param>
    Sub New(ByVal ModeKey As HotkeyManager.HotkeyModeKey, ByVal VirtualKey As System.Windows.Forms.Keys)
        _ModeKey = ModeKey
        _VirtualKey = VirtualKey

    End Sub
    ''' <summary>
    ''' Initializes the Hotky (and name it)
    ''' </summary>
    ''' <param name="ModeKey">one or more enumeration value of the <c>HotkeyModeKey</c> enumeration</param>
    ''' <param name="VirtualKey">Key to be rgistered</param>
    ''' <param name="Name">Name of the HotKey</param>
    Sub New(ByVal ModeKey As HotkeyManager.HotkeyModeKey, ByVal VirtualKey As System.Windows.Forms.Keys, ByVal Name As String)
        _ModeKey = ModeKey
        _VirtualKey = VirtualKey
        _Name = Name
    End Sub

    ''' <summary>
    ''' Gets/Sets if the Hotkey includes the ALT key
    ''' </summary>
    Public Property ModeKeyAlt() As Boolean
        Get
            Return _ModeKeyAlt
        End Get
        Set(ByVal value As Boolean)
            _ModeKeyAlt = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets if the Hotkey includes the CTRL key
    ''' </summary>
    Public Property ModeKeyCtrl() As Boolean
        Get
            Return _ModeKeyCtrl
        End Get
        Set(ByVal value As Boolean)
            _ModeKeyCtrl = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets if the Hotkey includes the SHIFT key
    ''' </summary>
    Public Property ModeKeyShift() As Boolean
        Get
            Return _ModeKeyShift
        End Get
        Set(ByVal value As Boolean)
            _ModeKeyShift = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets if the Hotkey includes the WINKEY key
    ''' </summary>
    Public Property ModeKeyWinkey() As Boolean
        Get
            Return _ModeKeyWinkey
        End Get
        Set(ByVal value As Boolean)
            _ModeKeyWinkey = value
        End Set
    End Property

    ''' <summary>
    ''' Joins the set flags with Or into one mask, e.g. Alt and Ctrl set gives HotkeyModeKey.Alt Or
    ''' HotkeyModeKey.Ctrl. Reads only the ModeKey* flags.
    ''' </summary>
    Friend Function GetCurrentModeKeyValue() As Integer
        ' Starts at 0, so with no flag set the result is 0.
        Dim tmp As Integer
        With Me
            If ._ModeKeyAlt Then tmp = tmp Or HotkeyManager.HotkeyModeKey.Alt
            If ._ModeKeyCtrl Then tmp = tmp Or HotkeyManager.HotkeyModeKey.Ctrl
            If ._ModeKeyShift Then tmp = tmp Or HotkeyManager.HotkeyModeKey.Shift
            If ._ModeKeyWinkey Then tmp = tmp Or HotkeyManager.HotkeyModeKey.WinKey
        End With
        Return tmp

    End Function

    Private _ModeKey As HotkeyManager.HotkeyModeKey
    Private _VirtualKey As Keys
    Private _Name As String
    Private _ID As Integer
    Private _ModeKeyAlt As Boolean
    Private _ModeKeyCtrl As Boolean
    Private _ModeKeyShift As Boolean
    Private _ModeKeyWinkey As Boolean


    Public Property VirtualKey() As Keys
        Get
            Return _VirtualKey
        End Get
        Set(ByVal value As Keys)
            _VirtualKey = value
        End Set
    End Property
    ''' <summary>
    ''' Friend, so only code in this assembly can set it; stays 0 until assigned.
    ''' </summary>
    Friend Property ID() As Integer
        Get
            Return _ID
        End Get
        Set(ByVal value As Integer)
            _ID = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the constructors that take a name; otherwise Nothing.
    ''' </summary>
    Public ReadOnly Property Name
        Get
            Return _Name
        End Get

    End Property
End Class
