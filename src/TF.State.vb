Imports System.IO.Ports
Imports System.Math
Imports System.IO

Partial Public Class TF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared, so every instance of this form uses one column object.
    ''' </summary>
    Friend Shared IngredientComboBox As New DataGridViewComboBoxColumn 'ComboBox for cell
    ''' <summary>
    ''' One fluid ounce is 29.5735 ml, so 2 oz converts to 59.147 ml; Decimal keeps that product
    ''' exact.
    ''' </summary>
    Friend Const mlPerOz As Decimal = 29.5735D

    Friend SerialError As New objSerialError()

    Friend DisableEvents As Boolean = True 'Enables/Disables events
    Friend FactoryRunning As Boolean = False 'Factory is running or not

    'Liquid and Cocktail object lists
    Friend Liquid As New List(Of objLiquid)
    Friend Cocktail As New List(Of objCocktail)

    'Button Table object
    Friend ButtonTable As New objButtonTable()

    'Directory Structure
    Friend DIR_Data As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\TORSATRA\MiniBar"
    ''' <summary>
    ''' Field initializers run in declaration order, so DIR_Data must stay above these paths, and
    ''' these above the default file paths, or the folder prefix is lost.
    ''' </summary>
    Friend DIR_Setup As String = DIR_Data & "\Setup Files"
    Friend DIR_ButtonTable As String = DIR_Data & "\Button Tables"
    Friend DIR_Reports As String = DIR_Data & "\Reports"

    'Default Setup File Location
    Friend DefaultSetupFile As String = DIR_Setup & "\Current.xml"
    Friend DefaultButtonTable As String = DIR_ButtonTable & "\buttontable.xml"

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
