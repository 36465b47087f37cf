' Part of a Windows Forms form class. It holds form-level state shared by the class's members,
' builds the designer controls in the constructor, and releases the component container when the
' form is disposed.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports FlexCell

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Dim endrow As Integer = 0
    ''' <summary>
    ''' This FlexCell grid is created by a field initializer, so it exists before the constructor's
    ''' InitializeComponent call runs.
    ''' </summary>
    Dim acgrid As Grid = New Grid
    Dim myPaperSize As New PaperSize
    Dim jw As integer = 5
    dim pw as integer = 0
    dim ph as Integer = 0
    Dim coplx As String = ""
    Dim fontsize() As String = {"5", "5.5", "6.5", "7.5", "8", "9", "10", "10.5", "11", "12", "5.5", "6.5", "7.5", "8", "9", "10", "10.5", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"}
    Dim opmdpt As String = ""
    Dim ophcpt As String = ""
    Dim tpy As String = ""
    Dim maxhh As Integer = 0
    Dim cechan As Boolean = True
    Dim spaper As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run here so the designer controls exist before other members touch
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' Components are released only on explicit disposal, not from a finalizer, and the
            ' field may be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
