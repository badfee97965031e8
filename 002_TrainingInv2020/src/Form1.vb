' Declares the Win32 hotkey functions and the Alt-modifier and hotkey-message constants on the
' form, beside the designer's component container.
Imports System.Net
Imports Microsoft.VisualBasic.ControlChars
Imports Xceed.Zip
Imports Xceed
Imports Microsoft.Win32
Imports AxWMPLib


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nonzero on success, and a registered id stays active until released with the same
    ''' window handle and id.
    ''' </summary>
    Public Declare Function RegisterHotKey Lib "User32.dll" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    Public Declare Function UnregisterHotKey Lib "User32.dll" (ByVal hwnd As IntPtr, ByVal id As Integer) As Integer
    ''' <summary>
    ''' Modifier flag for fsModifiers, so the hotkey fires only while Alt is held.
    ''' </summary>
    Public Const MOD_ALT As Integer = &H1
    ''' <summary>
    ''' Message the window receives when a registered hotkey is pressed, with the hotkey id in
    ''' wParam.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
