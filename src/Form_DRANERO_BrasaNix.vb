' Declares the state of a Windows Forms form that works with Teigha drawing databases and imports
' Excel interop. It holds no methods, only fields: Boolean mode flags, two drawing databases with
' a layout helper device and layout manager, three copy buffers, and the points used for mouse
' selection.
Imports System.Math
Imports System.Text.Encoding
Imports CarnetDWG.OdViewExMgd
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports Excel = Microsoft.Office.Interop.Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region ""
    Private services As Teigha.Runtime.Services
    Private bool_use_claque As Boolean
    Public Str_Version_Logiciel As String
    Public Myclass_logiciel As Class_Logiciel_DRANERO_Brasanix
    Public My_Form_Parametre As Form_Parametre_Carnet_cables
    Private My_Form_Import_depuis_plan As Form_Importer_depuis_plan
    ''' <summary>
    ''' Each Boolean flag here starts as False until assigned, so every mode begins switched off.
    ''' </summary>
    Private Bool_Open_dwg As Boolean
    Private Bool_importation_nomenclature As Boolean
    Private Bool_importation_carnet_cable As Boolean
    Private Bool_modification_du_dwg As Boolean
    Private bool_Attributs_excel As Boolean
    Private bool_Attributs_modif_Datagridview As Boolean
    Private str_Attributs_value_save_temp As String
    Private bool_Carnet_cables_verif As Boolean
    Private bool_Carnet_cables_Excel As Boolean
    Private bool_Cartouche_Creation_infos As Boolean
    Private Bool_importation_schema As Boolean
    Private bool_schema_is_open As Boolean


#End Region

#Region ""

#Region "DWG"
    Private hDevice As Teigha.GraphicsSystem.LayoutHelperDevice
    ''' <summary>
    ''' db is public while db_SCHEMA stays private, so the form can hold two separate drawing
    ''' databases at the same time.
    ''' </summary>
    Public db As Teigha.DatabaseServices.Database
    Private lm As Teigha.DatabaseServices.LayoutManager
    Private db_SCHEMA As Teigha.DatabaseServices.Database
    Public bool_proposer_parmetrer_son_bloc As Boolean
    Private bool_Import_plan_implantations As Boolean
#End Region

#Region "ATTRIBUTS"
    ''' <summary>
    ''' Each copy buffer stores a list and a column as Object with an Integer count. They stay
    ''' Nothing and 0 until filled.
    ''' </summary>
    Private liste_copier As Object
    Private colonne_copier As Object
    Private nbre_de_copie As Integer
#End Region

#Region "ZOOM"
    ''' <summary>
    ''' Point2d is a structure, so both selection points start at the origin (0,0) rather than
    ''' Nothing.
    ''' </summary>
    Private startSelPoint As Teigha.Geometry.Point2d
    Private bDolly As Boolean
    Private EndSelPoint As Teigha.Geometry.Point2d
#End Region

#Region "BARRE USB"
    Private bool_verif_time As Boolean
    Public bool_KEY_USB As Boolean
#End Region

#Region "AFFICHAGE DESSIN SNAP"


    Private mouseMode As Mode
    Private Bool_Insertion As Boolean

    Private str_bloc_insertion As String

    Private selRect As RectFram

#End Region

#Region "verif"
    Private bool_image_crée As Boolean

    Private bool_proposer_actualiser_carnet_cables As Boolean

#End Region
#Region "copier attributs"
    Private liste_copier_attributs As Object
    Private colonne_copier_attributs As Object
    Private nbre_de_copie_attributs As Integer
#End Region
#Region "copier carnet"
    Private liste_copier_Carnet As Object
    Private colonne_copier_Carnet As Object
    Private nbre_de_copie_Carnet As Integer
#End Region
#End Region
#Region "ATTRIBUTS"
    ''' <summary>
    ''' The IContainer field follows the standard Windows Forms designer pattern.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

End Class
