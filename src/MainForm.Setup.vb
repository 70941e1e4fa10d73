' Declares the main form's per-instance lookup arrays and code page numbers, builds the designer
' controls in the constructor, and releases designer components before the base form when
' disposed.
Imports System.ComponentModel

Partial Friend NotInheritable Class MainForm
	Inherits System.Windows.Forms.Form

	Private frd As FONTResData = New FONTResData
	Dim strNameID(UB_NAMEID) As String
	Dim mlid(UB_MLID) As MacLanguageID
	Dim wlid(UB_WLID) As WinLanguageID
	Dim strT1Ext(UB_T1EXT) As String
	Dim mintStats(UB_STATS) As Integer
	Dim mintDupes(UB_STATS) As Integer
	Dim mstrMRU(5) As String
	Dim tlog(UB_TLOG) As TransactionLog
	''' <summary>
	''' Windows code page numbers; each Mac entry below reuses the value of its Windows counterpart.
	''' </summary>
	Dim SHIFT_JIS As Integer = 932
	Dim SIMPLIFIED_CHINESE As Integer = 936
	Dim TRADITIONAL_CHINESE As Integer = 950
	Dim KOREAN_WANSUNG As Integer = 949
	Dim KOREAN_JOHAB As Integer = 1361
	Dim JAPANESE_MAC As Integer = 932
	Dim TRADITIONAL_CHINESE_MAC As Integer = 950
	Dim KOREAN_MAC As Integer = 949
	Dim SIMPLIFIED_CHINESE_MAC As Integer = 936

	Public Sub New()
		InitializeComponent()
		' Mono's TextBox carries a ContextMenu of its own, which it shows in place of the info
		' panel's ContextMenuStrip.
		txtFontNameInfo.ContextMenu = Nothing
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Designer components are released only on explicit disposal, not when called from a
		' finalizer.
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

End Class
