Imports System.ComponentModel
Imports Syncfusion.Runtime.Serialization
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class MainForm
    Inherits RibbonForm

    Public Sub New()
        ' Mono's browser without an engine stops whenever a browser is disposed, as its list of bound
        ' browsers, which nothing fills, is then empty; a browser made before and not yet used then throws
        ' on its next navigation or refresh. One entry keeps it going. Elsewhere the type is not there.
        Dim engine As Type = Type.GetType("Mono.NullBrowser.Base, Mono.WebBrowser, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756")
        If engine IsNot Nothing Then CType(engine.GetField("boundControls", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), Hashtable)(engine) = engine
        Me.InitializeComponent()
    End Sub

    #Region " Fields "

    Private m_lastTabName As String = String.Empty
    '
    ' The m_app Serialization Object which maintains the session information
    '
    Private m_app As New AppStateSerializer(SerializeMode.XMLFile, Application.LocalUserAppDataPath + "\tbscustomdata")
    ' Set by RewriteSentences: the spin of the rewritten sentences.
    Friend m_rewrittenSentences As String = ""
    ' "1" or "0" per toolbar icon, set by ToolbarIcons.
    Friend m_icons As New ArrayList

    #End Region

    <DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, and only if a container was
            ' created.
            If disposing AndAlso Not (components Is Nothing) Then
                components.Dispose()
            End If

        Finally
            ' Runs in Finally so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
