' Partial half of a Windows Forms form that declares the board's controls (menu panels and
' buttons, a card context menu, a message panel with a close timer, picture boxes) alongside its
' working state. Field initializers, including a WMI processor query and the temp-folder file
' path, run when the form is constructed, before the constructor body calls InitializeComponent.
' Dispose releases the designer component container and then the base form.
Option Explicit On
Option Infer On

Imports System.IO
Imports System.IO.Path
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Deployment.Application
Imports System.Drawing.Text
Imports System.Management
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Tablero
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True), and
            ' only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblPosiciones As Label
    Friend WithEvents LblXY As Label
    Friend WithEvents MnuCards As ContextMenuStrip
    Friend WithEvents TSMCardsDel As ToolStripMenuItem
    Friend WithEvents TSMCardsAlign As ToolStripMenuItem
    Friend WithEvents AlignHorinzontal As ToolStripMenuItem
    Friend WithEvents AlignVertical As ToolStripMenuItem
    Friend WithEvents BtnClose As Button
    Friend WithEvents PbMonton As PictureBox
    Friend WithEvents MenuFile As Panel
    Friend WithEvents MenuTarot As Panel
    Friend WithEvents BtnAbout As Button
    Friend WithEvents BtnHelp As Button
    Friend WithEvents BtnConfig As Button
    Friend WithEvents BtnBuy As Button
    Friend WithEvents BtnPrintPreview As Button
    Friend WithEvents BtnSave As Button
    Friend WithEvents BtnPrint As Button
    Friend WithEvents BtnSaveAs As Button
    Friend WithEvents BtnShare As Button
    Friend WithEvents LblMark As Label
    Friend WithEvents BtnSpread As Button
    Friend WithEvents BtnDeckOfCard As Button
    Friend WithEvents BtnOpen As Button
    Friend WithEvents BtnNew As Button
    Friend WithEvents BtnShowCards As Button
    Friend WithEvents BtnImport As Button
    Friend WithEvents MenuPanel As Panel
    Friend WithEvents MenuBottom As Panel
    Friend WithEvents BtnLink As Button
    Friend WithEvents MenuHeader As Panel
    Friend WithEvents BtnMenu As Button
    Friend WithEvents PbLogo As PictureBox
    Friend WithEvents PnlMessage As Panel
    Friend WithEvents LblTime As Label
    Friend WithEvents LblMessage As Label
    Friend WithEvents TmrClose As System.Windows.Forms.Timer
    Friend WithEvents BtnSameSpread As Button
    Friend WithEvents BtnProbes As Button
    Friend WithEvents BtnFolder As Button
    Friend WithEvents LblHoroscope As Label

    ''' <summary>
    ''' Reads MaxClockSpeed from the first Win32_Processor row and multiplies it by the logical
    ''' processor count, so 2400 with 8 processors gives 19200; the query runs once, at
    ''' construction.
    ''' </summary>
    ReadOnly ClockSpeed As Integer = _
        (New ManagementObjectSearcher("select MaxClockSpeed from Win32_Processor").Get().Cast(Of Object)().ElementAtOrDefault(0))("MaxClockSpeed") * Environment.ProcessorCount
    Friend Cfg As New DynamicConfig
    Dim Pfc As PrivateFontCollection

    'Atributos
    Dim Saved As Boolean = False
    Dim Moving As Boolean = False
    Dim FirstMovement As Boolean = False
    Protected Friend MovementEffect As Boolean = False
    ''' <summary>
    ''' Starts as a zero-length array rather than Nothing, so its length can be read before any
    ''' picture box is added.
    ''' </summary>
    Dim ImgCards() As PictureBox = {}
    Dim _
        Position As Integer = 0,
        PosX As Integer = 0,
        PosY As Integer = 0
    ''' <summary>
    ''' Full path built from the user's temp directory with "\tablet.ltx" appended.
    ''' </summary>
    Protected [File] As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\tablet.ltx"
    'Propiedades
    Dim _mode As Modes = Modes.Run
    ''' <summary>
    ''' Remains Nothing until a size is assigned elsewhere.
    ''' </summary>
    Dim MenuMark() As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
