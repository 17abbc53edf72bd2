' Declares the state that the form's other partial-class code shares: one SqlConnection per query
' area, and matching SqlDataAdapter, SqlCommand and DataSet groups, all created empty when the
' form is constructed. Fixed-size arrays hold messages, checkboxes and menu items, and their upper
' bounds match the counters intMax and intMaxOpc. The constructor runs the designer's
' InitializeComponent, and Dispose releases the designer components before the base form.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection starts with no connection string, so one must be assigned before it is
    ''' opened.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeSat As New SqlConnection
    Dim cnnBDDot As New SqlConnection
    Dim cnnBDOpeCiudades As New SqlConnection
    Dim cnnBDDotPais As New SqlConnection
    Dim cnnBDOpeIvas As New SqlConnection
    Dim cnnBDOpePrv As New SqlConnection
    Dim cnnBDOpeFolio As New SqlConnection
    Dim cnnBDOpeGpo As New SqlConnection
    Dim cnnBDOpeZon As New SqlConnection
    Dim cnnBDOpeMov As New SqlConnection
    Dim cnnBDOpeSel As New SqlConnection
    ''' <summary>
    ''' Adapters, commands and datasets are grouped by a shared suffix, and each dataset has no
    ''' tables until it is filled.
    ''' </summary>
    Dim dapProveedores As New SqlDataAdapter
    Dim cmdProveedores As New SqlCommand
    Dim dasProveedores As New DataSet
    Dim dapBanSat As New SqlDataAdapter
    Dim cmdBanSat As New SqlCommand
    Dim dasBanSat As New DataSet
    Dim dapPrv As New SqlDataAdapter
    Dim cmdPrv As New SqlCommand
    Dim dasPrv As New DataSet
    Dim dapZon As New SqlDataAdapter
    Dim cmdZon As New SqlCommand
    Dim dasZon As New DataSet
    Dim dapCiudades As New SqlDataAdapter
    Dim cmdCiudades As New SqlCommand
    Dim dasCiudades As New DataSet
    Dim dapPais As New SqlDataAdapter
    Dim cmdPais As New SqlCommand
    Dim dasPais As New DataSet
    Dim dapIvas As New SqlDataAdapter
    Dim cmdIvas As New SqlCommand
    Dim dasIvas As New DataSet
    Dim cmdDatos As New SqlCommand
    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim dasGpo As New DataSet
    Dim dapMov As New SqlDataAdapter
    Dim cmdMov As New SqlCommand
    Dim dasMov As New DataSet
    Dim dapFolioF As New SqlDataAdapter
    Dim cmdFolioF As New SqlCommand
    Dim dasFolioF As New DataSet
    ''' <summary>
    ''' A VB array bound is the top index, so MsgErr holds 11 strings, indexes 0 to 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' intMax equals ctrlSel's upper bound, so a loop from 0 to intMax reaches all 11 checkbox
    ''' slots.
    ''' </summary>
    Dim intMax As Integer = 10
    ''' <summary>
    ''' Holds intMax as three digits, so 10 becomes "010", and it must change together with intMax.
    ''' </summary>
    Dim strMax As String = "010"
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cmdNomCta As New SqlCommand
    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    ''' <summary>
    ''' Equals ctrlMenu's upper bound, which gives five menu slots, 0 to 4.
    ''' </summary>
    Dim intMaxOpc As Integer = 4
    Dim ctrlMenu(4) As System.Windows.Forms.MenuItem
    Dim claRegSeg As New claseRegistraSeguridad

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        ' The base Form is built first, and InitializeComponent then creates the controls, so code
        ' that touches them must follow it.
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on explicit disposal, not during finalization.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms

#End Region

End Class
