Imports System
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports System.Management
Imports System.Windows.Forms
Imports System.Threading         'Gestione dei thread (scansione)
Imports System.Threading.Thread  'Gestione dei thread
Imports System.Net.NetworkInformation            'Gestione Informazioni rete

Namespace IPSwitcher
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Switch
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the designer components throws,
        ' so the window handle is still released.
        Try
            ' The components container is Nothing when the designer created no container-tracked
            ' components. It is touched only when disposing is True, because on the finalizer path
            ' other managed objects may already be gone. NotifyIcon1 is disposed beside it, as
            ' Mono's NotifyIcon does not join the container it is created with.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                NotifyIcon1.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlscan As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BTInfo2 As System.Windows.Forms.Button
    Friend WithEvents BTUndo4 As System.Windows.Forms.Button
    Friend WithEvents ResultsListbox As System.Windows.Forms.DataGridView
    Friend WithEvents BTscan As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToIP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents FromIP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents pnltrace As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BTTrace As System.Windows.Forms.Button
    Friend WithEvents Interval As System.Windows.Forms.NumericUpDown
    Friend WithEvents IPPing As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSyntaxHelp As System.Windows.Forms.TextBox
    Friend WithEvents BTping As System.Windows.Forms.Button
    Friend WithEvents LVIpswitcher As System.Windows.Forms.ListView
    Friend WithEvents PBBarra As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label

    Private XmlTool As XmlTool = New XmlTool
    ''' <summary>
    ''' These three controls are created when the form is constructed, not by the designer. They are
    ''' not placed in the components container, so the Dispose above does not release them through
    ''' it.
    ''' </summary>
    Private txtBox As New TextBox
    Private btnAdd As New Button
    Private lblCount As New Label
    ''' <summary>
    ''' The offset stays at (0,0) until code assigns it.
    ''' </summary>
    Private mouseOffset As Point
    ''' <summary>
    ''' Starts False, so no drag state is in effect before the first press.
    ''' </summary>
    Private isMouseDown As Boolean = False

    Public TxtError(7) As String

    'Dichiarazioni Thread


    Dim VarFromIp As Integer
    ''' <summary>
    ''' A Dim at class level is Private. These values stay 0 or Nothing until a scan assigns them.
    ''' </summary>
    Dim VartoIp As Integer
    Dim VarIpPrefix As String
    ''' <summary>
    ''' Stays Nothing until a thread is created, so it must be checked before use.
    ''' </summary>
    Dim myThread As Thread
    ''' <summary>
    ''' Starts False, so scans run until something sets it.
    ''' </summary>
    Private CancelScans As Boolean

    ''Standard ListView localizzati-------------------------------------------------
    Dim LVindex As Boolean = False
    '----------

    'Dichiarazione per piccola immagine Menù
    Dim Menuico As Bitmap

    ''' <summary>
    ''' One Ping instance serves the whole form. Ping allows only one asynchronous request at a
    ''' time, so starting a second SendAsync on it while one is pending raises
    ''' InvalidOperationException.
    ''' </summary>
    Dim ping As New Ping

    ''' <summary>
    ''' Field initializers such as XmlTool, ping and the three controls below have already run when
    ''' this body starts. Controls declared above stay Nothing until InitializeComponent creates
    ''' them, so no code may use them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
