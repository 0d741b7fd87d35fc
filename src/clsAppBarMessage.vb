' Reads the Windows taskbar's screen rectangle and its auto-hide and always-on-top flags through
' the shell's SHAppBarMessage call, then works out which screen edge the bar sits on. Every public
' property first calls sGetSHAppBarMessage. That call refreshes the shared ABD structure and the
' Ret field, so each read reflects the taskbar at that moment rather than at construction. The
' edge tests compare the rectangle with the primary screen's pixel size.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Friend Class clsAppBarMessage
    '
    ' API
    '
    ' The message you send to Windows taskbar through the WinAPI SHAppBarMessage function
    ' is
    ' SHAppBarMessage({TO TASKBAR ONLY} DWORD ptrMessageTypeToSend ,
    '                 {TO BOTH} APPBARDATA structByRefAppBarData )
    ' where the Structure looks like this
    Private Structure APPBARDATA
        ''' <summary>
        ''' Must hold the structure's byte size before each call; sGetSHAppBarMessage sets it.
        ''' </summary>
        Dim cbSize As Integer
        Dim hwnd As IntPtr
        Dim uCallbackMessage As Integer
        Dim uEdge As Integer
        ''' <summary>
        ''' Filled by ABM_GETTASKBARPOS with the taskbar bounds in screen pixels.
        ''' </summary>
        Dim rc As RECT
        Dim lParam As IntPtr
    End Structure
    ' The structure will hold an RECT structure defined here
    Private Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
    ' The message type which will be sent to Windows taskbar is one of the integers below
    Private Const ABS_AUTOHIDE As Integer = &H1I
    Private Const ABS_ONTOP As Integer = &H2I
    Private Const ABM_GETSTATE As Integer = &H4I
    Private Const ABM_GETTASKBARPOS As Integer = &H5I

    <DllImport("shell32.dll", EntryPoint:="SHAppBarMessage", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function SHAppBarMessage(ByVal dwMessage As Integer, ByRef pData As APPBARDATA) As Integer
    End Function

    ''' <summary>
    ''' One buffer reused by every query; Ret keeps the last ABM_GETSTATE result.
    ''' </summary>
    Private ABD As APPBARDATA
    Private Ret As Integer

    Public ReadOnly Property AlwaysOnTop() As Boolean
        Get
            sGetSHAppBarMessage()
            ' A non-zero result of the bitwise And converts to True under Option Strict Off; for
            ' example, Ret = 3 makes both AlwaysOnTop and AutoHide True.
            AlwaysOnTop = Ret And ABS_ONTOP
        End Get
    End Property

    Public ReadOnly Property AutoHide() As Boolean
        Get
            sGetSHAppBarMessage()
            AutoHide = Ret And ABS_AUTOHIDE
        End Get
    End Property

    Public ReadOnly Property Left() As Integer
        Get
            sGetSHAppBarMessage()
            Left = ABD.rc.Left
        End Get
    End Property

    Public ReadOnly Property Right() As Integer
        Get
            sGetSHAppBarMessage()
            Right = ABD.rc.Right
        End Get
    End Property

    Public ReadOnly Property Bottom() As Integer
        Get
            sGetSHAppBarMessage()
            Bottom = ABD.rc.Bottom
        End Get
    End Property

    Public ReadOnly Property Top() As Integer
        Get
            sGetSHAppBarMessage()
            Top = ABD.rc.Top
        End Get
    End Property

    Public ReadOnly Property Height() As Integer
        Get
            sGetSHAppBarMessage()
            ' For example, Top 1040 and Bottom 1080 give a height of 40.
            Height = ABD.rc.Bottom - ABD.rc.Top
        End Get
    End Property

    Public ReadOnly Property Width() As Integer
        Get
            sGetSHAppBarMessage()
            Width = ABD.rc.Right - ABD.rc.Left
        End Get
    End Property

    Private Sub sGetSHAppBarMessage()
        ABD.cbSize = Marshal.SizeOf(ABD)
        ' The position query fills ABD.rc and its return value is ignored; the state flags come
        ' back as the return value of the second call, not in ABD.
        SHAppBarMessage(ABM_GETTASKBARPOS, ABD)
        Ret = SHAppBarMessage(ABM_GETSTATE, ABD)
    End Sub

    Public ReadOnly Property IsBarOnLeft() As Boolean
        Get
            ' Both sides are converted to twips, so this is really a pixel comparison: on a
            ' 1080-pixel-high screen, a bar with Left 0 and Height 1080 counts as on the left.
            ' Left and Height each trigger their own refresh.
            IsBarOnLeft = Left <= 0 And Height * VB6.TwipsPerPixelY() >= VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height)
        End Get
    End Property

    Public ReadOnly Property IsBarOnRight() As Boolean
        Get
            IsBarOnRight = False
            ' Needs the bar to touch the top, reach the screen's full width at its right edge, and
            ' span the full height; Left is not tested.
            If Top <= 0 And Right * VB6.TwipsPerPixelX() >= VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) And Height * VB6.TwipsPerPixelY() >= VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) Then IsBarOnRight = True
        End Get
    End Property

    Public ReadOnly Property IsBarOnTop() As Boolean
        Get
            IsBarOnTop = False
            If Top <= 0 And Left <= 0 Then
                If Width * VB6.TwipsPerPixelX() >= VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) Then
                    IsBarOnTop = True
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property IsBarOnBottom() As Boolean
        Get
            IsBarOnBottom = False
            ' Height + Top equals rc.Bottom, so this asks whether the bar reaches the bottom of
            ' the screen; for example, Top 1040 and Height 40 on a 1080-pixel screen gives 1080.
            If Left <= 0 And (Height + Top) * VB6.TwipsPerPixelY() >= VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) Then
                If Width * VB6.TwipsPerPixelX() >= VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) Then
                    IsBarOnBottom = True
                End If
            End If
        End Get
    End Property

    Private Sub Class_Initialize()
        sGetSHAppBarMessage()
    End Sub
    Public Sub New()
        MyBase.New()
        ' Fills ABD and Ret once when the object is created.
        Class_Initialize()
    End Sub
End Class
