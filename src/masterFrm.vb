' Declares the state and on-screen controls of a Windows Forms window: compile-time limits,
' private counters, indexes and buffers, and the timers, grids, buttons and file dialogs it uses.
' Because the class is Partial, these members combine with any other partial declaration of
' masterFrm into one class at compile time. Each control is declared Friend WithEvents, so any
' method of the class can handle its events with a Handles clause. The DesignerGenerated attribute
' marks the class as maintained by the Windows Forms Designer.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class masterFrm
    Inherits System.Windows.Forms.Form

    Const cst_SendSize As Integer = 50 '发送的命令缓存的大小
    Const cst_CmdRepeatCount As Integer = 2  '发送命令的重复度 

    ''' <summary>
    ''' As a Const, the 64 is fixed at compile time and copied into every place that uses it, so
    ''' changing it needs a rebuild.
    ''' </summary>
    Const cst_ScanMax As Integer = 64
    Private pMS As Integer
    Private CurStu As myStatus
    ''' <summary>
    ''' Both string arrays stay Nothing until an array is assigned, so reading an element before
    ''' then raises a NullReferenceException.
    ''' </summary>
    Private pStrByte() As String
    Private pStrDaLiByte() As String
    ''' <summary>
    ''' These three indexes are Byte, so they hold only 0 to 255; with VB's default overflow
    ''' checking, going past 255 throws OverflowException instead of wrapping to 0.
    ''' </summary>
    Private pCurAddrIndex As Byte
    Private pCurFindIndex As Byte
    Private pCurRowIndex As Byte
    ''' <summary>
    ''' The send and receive counters are Integer fields, so each starts at 0 when the form is
    ''' constructed, with no explicit reset needed.
    ''' </summary>
    Private pSendCount As Integer
    Private pReceiveCountAA As Integer
    Private pReceiveCountBB As Integer
    Private pCurSearchAddr1 As Integer
    Private pCurSearchAddr2 As Integer
    Private pCurSearchAddr3 As Integer
    Private pProgramAddr As Integer
    ''' <summary>
    ''' Also Byte, so it is limited to 0 to 255 like the indexes above.
    ''' </summary>
    Private pAssignCount As Byte

    ''' <summary>
    ''' A Visual Basic Collection counts its items from 1, not 0, and this field stays Nothing until
    ''' a New Collection is assigned.
    ''' </summary>
    Private pRecCllt As Collection
    Private pStrTime As String
    ''' <summary>
    ''' Long is 64-bit, so this packet count can run far past the largest value the Integer counters
    ''' above can hold.
    ''' </summary>
    Private pCountPacket As Long

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtPowerOnDimValue As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TraPowerOnDimValue As System.Windows.Forms.TrackBar
    Friend WithEvents Label49 As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can update these
    ''' controls directly without Invoke.
    ''' </summary>
    Friend WithEvents TimTwinkle As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnAllAddr As System.Windows.Forms.Button
    Friend WithEvents dgCommand As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ChkCycle As System.Windows.Forms.CheckBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnClearCMD As System.Windows.Forms.Button
    Friend WithEvents btnDelCMD As System.Windows.Forms.Button
    Friend WithEvents btnEditCMD As System.Windows.Forms.Button
    Friend WithEvents btnAddCMD As System.Windows.Forms.Button
    ''' <summary>
    ''' Both dialogs only return the path the user picks; opening, reading or writing the file is
    ''' left to the code that shows them.
    ''' </summary>
    Friend WithEvents sfdDevice As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ofdDevice As System.Windows.Forms.OpenFileDialog
    Friend WithEvents id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmd_index As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents addr_in As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmd_in As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents TimerShowMonitor As System.Windows.Forms.Timer
    Friend WithEvents TimerReadCash As System.Windows.Forms.Timer
    Friend WithEvents tpMonitor As System.Windows.Forms.TabPage
    Friend WithEvents dgMonitor As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents btnClipboard As System.Windows.Forms.Button
    Friend WithEvents btnClear2 As System.Windows.Forms.Button
    Friend WithEvents btnBegin As System.Windows.Forms.Button
    Friend WithEvents lblRepeatCount As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents index_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Addr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnGetCount As System.Windows.Forms.Button
    Friend WithEvents lblBufCount As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label

End Class
