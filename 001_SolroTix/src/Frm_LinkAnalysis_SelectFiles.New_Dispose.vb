' Partial form class that declares the list and counter fields shared by the form's other members,
' builds its controls in the constructor and releases the designer's component container on
' disposal.
Partial Public Class Frm_LinkAnalysis_SelectFiles
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer

	Dim GetCount As New ArrayList
	''' <summary>
	''' Declared As Object, so members of these four lists are reached through late binding.
	''' </summary>
	Public SecRelType As Object = New ArrayList
	Public SecRelName As Object = New ArrayList
	Public PriRelType As Object = New ArrayList
	Public PriRelName As Object = New ArrayList
	Public Ary_TwoFiles As New ArrayList
	Dim Check_Click As Integer = 0
	Dim Check_Click1 As Integer = 0
	Dim Check_Click2 As Integer = 0
	Public Checklistcount As Integer = 0

	Dim AppendTBlList As New ArrayList
	Dim PriLst As New ArrayList
	Dim Seclst As New ArrayList

	Dim PriFileFldOrder As New ArrayList
	Dim SecFileFldOrder As New ArrayList

	Public Sub New()
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' Placed in Finally so the base form is disposed even when components.Dispose throws.
			MyBase.Dispose(disposing)
		End Try
	End Sub

End Class
