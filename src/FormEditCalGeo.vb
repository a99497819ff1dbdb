<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormEditCalGeo
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'Cadenas para los idiomas
    Dim frase0, frase1, frase2, frase3, frase4, frase5, frase6, frase7, frase8, frase9, frase10, frase11, frase12, frase13, frase14, frase15, frase16 As String

    'Datos iniciales de cada base (para check UTM)
    Dim INIzona, INIdatum As String

    'Separador decimal del sistema
    Dim sep As Char

    'Datos captura originales para saber si se modifica y si guardar o no
    Dim oriElipL, oriAlocal, oriBlocal, oriProyec, oriUTM, oriHUSO As String
    Dim orizona, oriLocalizacion, oriLonCentral, oriLongitud, oriLatCentral, oriHemisferio, oriFalsoEste, oriFalsoNorte, oriFacEscala, oriLonPositiva, oriLatPositiva, oriDirecAcimut, oriParalelo1, oriParalelo2, oriDDatum, oriMetodo As String
    ''' <summary>
    ''' Seven values for the transformation from WGS84, one for each text box in grupoDE: the shifts
    ''' along X, Y and Z, the rotations about X, Y and Z, and the scale.
    ''' </summary>
    Dim oriXdeWGS84, oriYdeWGS84, oriZdeWGS84, oriRotXdeWGS84, oriRotYdeWGS84, oriRotZdeWGS84, oriSdeWGS84 As String
    ''' <summary>
    ''' The same seven values for the transformation to WGS84, matching the text boxes in grupoA.
    ''' </summary>
    Dim oriXaWGS84, oriYaWGS84, oriZaWGS84, oriRotXaWGS84, oriRotYaWGS84, oriRotZaWGS84, oriSaWGS84 As String

    'Para no entrar en cosas de los combos al rellenarlos 
    Dim datosInicialesGuardados As Boolean

    'Variables para captura pulsaciones teclas
    Dim AAboton, AAedit As String

    ''' <summary>
    ''' InitializeComponent must run before any other code in the constructor. Until it does, every
    ''' control field is Nothing and the handlers bound through WithEvents are not yet attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws, so the
        ' window handle and the controls are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched then. components stays Nothing unless the designer created
            ' container-owned components, so the check is needed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class must always be disposed, whatever the value of disposing.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
