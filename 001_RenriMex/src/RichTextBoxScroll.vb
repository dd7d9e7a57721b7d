' Extends a spell-checking rich text box with raw Win32 messages for reading and setting the
' scroll position and for suspending and resuming drawing. StopRepaint turns off redraw and stores
' the current event mask in a field. StartRepaint writes that stored mask back, re-enables redraw
' and invalidates the control, so the two calls are meant to be paired in that order around bulk
' edits.
Option Infer Off

Imports System.Runtime.InteropServices

Public Class RichTextBoxScroll
    Inherits Keyoti.RapidSpell.AYTRichTextBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ByRef overload lets the native side read or fill in a Point in place; the other passes a
    ''' plain pointer-sized value.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.dll" _
    Alias "SendMessage" (ByVal hwndLock As IntPtr, _
    ByVal wMsg As Int32, _
    ByVal wParam As Int32, _
    ByRef pt As Point) As Int32

    Private Declare Function SendMessage Lib "user32.dll" _
    Alias "SendMessage" (ByVal hwndLock As IntPtr, _
    ByVal wMsg As Int32, _
    ByVal wParam As Int32, _
    ByVal pt As IntPtr) As Int32

    Private m_eventMask As IntPtr
    Private Const WM_SETREDRAW As Int32 = &HB
    Private Const WM_USER As Int32 = &H400 'Hex value = 1024
    Private Const EM_GETEVENTMASK As Int32 = (WM_USER + 59)
    Private Const EM_SETEVENTMASK As Int32 = (WM_USER + 69)

    Property RTBScrollPos() As Point
        Get
            Dim pt As New Point
            ' The control writes its position into pt through the ByRef overload; the setter
            ' passes the new Point the same way.
            SendMessage(MyBase.Handle, WM_USER + 221, 0, pt)
            Return pt
        End Get
        Set(ByVal value As Point)
            SendMessage(MyBase.Handle, WM_USER + 222, 0, value)
        End Set
    End Property

    Sub StopRepaint()
        ' Stop redrawing:
        SendMessage(MyBase.Handle, WM_SETREDRAW, 0, IntPtr.Zero)
        ' Remember the current event mask:
        m_eventMask = CType(SendMessage(MyBase.Handle, EM_GETEVENTMASK, 0, IntPtr.Zero), IntPtr)
    End Sub
    Sub StartRepaint()
        ' turn on events
        SendMessage(MyBase.Handle, EM_SETEVENTMASK, 0, m_eventMask)
        ' turn on redrawing
        SendMessage(MyBase.Handle, WM_SETREDRAW, 1, IntPtr.Zero)
        ' this forces a repaint, which for some reason is necessary in some cases.
        MyBase.Invalidate()
    End Sub

End Class
