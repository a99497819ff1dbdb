Option Strict Off
Option Explicit On
''' <summary>
''' Holds the block geometry, the GPS-based transformation, the control points and the theoretical
''' and laid corners, all addressed by 1-based point number.
''' </summary>
Public Class cCajon

    Dim mINI As New CIniArray

    Public Valido As Boolean      ' Diche si los cálculos son válidos o no
    Public ListaPuntos As Collection        ' Lista de puntos constituintes del cajón
    Public ListaPuntosControl As Collection ' Lista de puntos de control
    Public Largo As Double        ' Dimensiones del cajón
    Public Ancho As Double        ' Dimensiones del cajón
    Public Alto As Double         ' Dimensiones del cajón
    Public proyectadoSiNo As Boolean

    ' GPS'S
    ' --------------------------------------
    ' Coordenadas de los GPS'S en globales UTM, de obtenidos del proyecto.
    Private coorX_GPS1 As Double  ' Coordenada X_UTM del GPS1
    Private coorY_GPS1 As Double  ' Coordenada Y_UTM del GPS1
    Private coorZ_GPS1 As Double  ' Coordenada Z_UTM del GPS1

    Private offsetX_GPS1 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private offsetY_GPS1 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private offsetZ_GPS1 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private pk_GPS1 As Double       ' PK del GPS1 sobre el eje
    Private distancia_GPS1 As Double ' Distancia horizontal del GPS1 al eje

    ' --------------------------------------
    ' Coordenadas de los GPS'S en globales UTM, de obtenidos del proyecto.
    Private coorX_GPS2 As Double  ' Coordenada X_UTM del GPS2
    Private coorY_GPS2 As Double  ' Coordenada Y_UTM del GPS2
    Private coorZ_GPS2 As Double  ' Coordenada Z_UTM del GPS2

    Private offsetX_GPS2 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private offsetY_GPS2 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private offsetZ_GPS2 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private pk_GPS2 As Double       ' PK del GPS2 sobre el eje
    Private distancia_GPS2 As Double ' Distancia horizontal del GPS2 al eje

    ' --------------------------------------
    ' Coordenadas de los GPS'S en globales UTM, de obtenidos del proyecto.
    Private coorX_GPS3 As Double  ' Coordenada X_UTM del GPS3
    Private coorY_GPS3 As Double  ' Coordenada Y_UTM del GPS3
    Private coorZ_GPS3 As Double  ' Coordenada Z_UTM del GPS3

    Private offsetX_GPS3 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private offsetY_GPS3 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private offsetZ_GPS3 As Double  ' OFFSET con respecto al punto de rotación en coordenadas locales
    Private pk_GPS3 As Double       ' PK del GPS3 sobre el eje
    Private distancia_GPS3 As Double ' Distancia horizontal del GPS3 al eje

    Private alturaCentroFaseGPS As Double   ' De la antena para el cálculo de transformación inicial 
    ' para poner el punto de rotación de nuez en el centro de la antena
    ' Esta infomración se recoge del proyecto.

    ' Matrices que servirán para la transformación de coordenadas
    Private Matriu_XYZ_ori As Collection    ' Matriz inicial
    Private Matriu_UVN_ori As Collection
    Private Matriu_XYZ As Collection        ' Matriz final
    Private Matriu_UVN As Collection

    Private Ux As Double
    Private Uy As Double
    Private Uz As Double
    Private Vx As Double
    Private Vy As Double
    Private Vz As Double
    Private Nx As Double
    Private Ny As Double
    Private Nz As Double
    Private Tx As Double
    Private Ty As Double
    Private Tz As Double

    Private Ux_ori As Double
    Private Uy_ori As Double
    Private Uz_ori As Double
    Private Vx_ori As Double
    Private Vy_ori As Double
    Private Vz_ori As Double
    Private Nx_ori As Double
    Private Ny_ori As Double
    Private Nz_ori As Double

    Private Tx_ori As Double
    Private Ty_ori As Double
    Private Tz_ori As Double

    ''' <summary>
    ''' Row 0 is unused, and rows 1-9 follow the point order of ConfigurarCajon.
    ''' </summary>
    Public mat_Vteo(9, 2) As Double     ' Matriz de vértices teoricos tras la colocacíon del cajón 3D en el proyecto
    ' se usan para obtener el PK y distEje, así como las coordenadas X e Y
    ' matriz donde alm. las coordenadas XYZ de los vertices del cajón nuevo 3D pero sin transformar a
    ' coordenadas propias de la ficha, vistas en planta
    Public mat_Vfonde(8, 2) As Double

    ''' <summary>
    ''' Leaves ListaPuntos and ListaPuntosControl as Nothing, so ConfigurarCajon and
    ''' ConfigurarPuntosControl must run before any calculation.
    ''' </summary>
    Public Sub New()
        Valido = False

        ListaPuntos = Nothing
        ListaPuntosControl = Nothing

        Largo = 0
        Ancho = 0
        Alto = 0

        coorX_GPS1 = 0
        coorY_GPS1 = 0
        coorZ_GPS1 = 0


        coorX_GPS2 = 0
        coorY_GPS2 = 0
        coorZ_GPS2 = 0

        coorX_GPS3 = 0
        coorY_GPS3 = 0
        coorZ_GPS3 = 0
    End Sub

    ''' <summary>
    ''' Only ListaPuntosControl is left as Nothing here.
    ''' </summary>
    Public Sub New(ByVal LargoCj As Double, ByVal AnchoCj As Double, ByVal AltoCj As Double)
        Valido = False

        ' Se configuran las coordenadas locales
        ConfigurarCajon(LargoCj, AnchoCj, AltoCj)

        coorX_GPS1 = 0
        coorY_GPS1 = 0
        coorZ_GPS1 = 0


        coorX_GPS2 = 0
        coorY_GPS2 = 0
        coorZ_GPS2 = 0

        coorX_GPS3 = 0
        coorY_GPS3 = 0
        coorZ_GPS3 = 0
    End Sub

    ''' <summary>
    ''' Builds the local prism with its origin at vertex 1, Y along Largo, X across Ancho and Z = 0
    ''' on the top face. Points 1-4 are the top face, 5-8 are the bottom face at −Alto in the same
    ''' plan order, and 9 is the centre of the top face. Calcular_Cajon depends on this order.
    ''' Example: Largo 10, Ancho 6, Alto 4 give point 7 = (6,10,−4) and point 9 = (3,5,0). Calling
    ''' it again replaces ListaPuntos, and the computed values are lost.
    ''' </summary>
    Public Sub ConfigurarCajon(ByVal LargoCj As Double, ByVal AnchoCj As Double, ByVal AltoCj As Double)

        Dim oPuntito As cPunto3D

        ListaPuntos = New Collection

        Largo = LargoCj
        Ancho = AnchoCj
        Alto = AltoCj

        ' Generación de los puntos desde el punto de acercacíon
        oPuntito = New cPunto3D(0, 0, 0)                                ' 1er punto del prisma
        ListaPuntos.Add(oPuntito)
        oPuntito = New cPunto3D(0, Largo, 0)                        ' 2o punto del prisma
        ListaPuntos.Add(oPuntito)
        oPuntito = New cPunto3D(Ancho, Largo, 0)                    ' 3er punto del prisma
        ListaPuntos.Add(oPuntito)
        oPuntito = New cPunto3D(Ancho, 0, 0)                            ' 4o punto del prisma
        ListaPuntos.Add(oPuntito)
        oPuntito = New cPunto3D(0, 0, -Alto)                        ' 5o punto del prisma
        ListaPuntos.Add(oPuntito)
        oPuntito = New cPunto3D(0, Largo, -Alto)                    ' 6o punto del prisma
        ListaPuntos.Add(oPuntito)
        oPuntito = New cPunto3D(Ancho, Largo, -Alto)                ' 7o punto del prisma
        ListaPuntos.Add(oPuntito)

        oPuntito = New cPunto3D(Ancho, 0, -Alto)                    ' 8o punto del prisma
        ListaPuntos.Add(oPuntito)
        oPuntito = New cPunto3D(Ancho / 2, Largo / 2, 0)                ' 9o punto del prisma
        ListaPuntos.Add(oPuntito)
    End Sub


    ''' <summary>
    ''' If total is 0 or missing, the result is an empty list, not Nothing. Offsets, PK, distance
    ''' and radius go through Val, so only a period works as the decimal separator and unreadable
    ''' text becomes 0. Ver, color, grosor and tipo are converted implicitly, so text that cannot be
    ''' converted throws. The defaults are radio 1, grosor 1, tipo 1 and ver true.
    ''' </summary>
    Public Sub ConfigurarPuntosControl(ByVal FicheroIniPuntosControl As String)
        ' Lee el fichero .ini de configuracíon de puntos de control
        ' 1. Obtenemos el numero total de puntos de control
        ' 2. Tratamos la info para generar los puntos

        ListaPuntosControl = New Collection

        Dim oPuntito As cPunto3D

        Dim pc_act As Boolean
        Dim pc_color As Double
        Dim pc_grosor As Integer
        Dim pc_tipo As Integer
        Dim pc_nombre As String
        Dim pc_offX, pc_offY, pc_offZ, pc_PK, pc_DistEje, pc_radio As Double

        Dim num_puntosControl As Integer


        ' 1. paso: Numero total de puntos de control
        num_puntosControl = mINI.IniGet(FicheroIniPuntosControl, "General", "total", "0")

        ' 2. paso: leemos y almacenamos la info de cada punto
        For i As Integer = 1 To num_puntosControl

            ' Str puts a leading space before positive numbers, and Trim removes it, giving PC_1,
            ' PC_2 and so on.
            Dim identificador As String = "PC_" + Trim(Str(i))

            ' a) Estado
            pc_act = mINI.IniGet(FicheroIniPuntosControl, identificador, "ver", "true")
            ' b) Nombre
            pc_nombre = mINI.IniGet(FicheroIniPuntosControl, identificador, "nombre", "0")
            ' c) offsetX
            pc_offX = Val(mINI.IniGet(FicheroIniPuntosControl, identificador, "offsetX", "0"))
            ' d) offsetY
            pc_offY = Val(mINI.IniGet(FicheroIniPuntosControl, identificador, "offsetY", "0"))
            ' e) offsetZ
            pc_offZ = Val(mINI.IniGet(FicheroIniPuntosControl, identificador, "offsetZ", "0"))
            ' f) PK
            pc_PK = Val(mINI.IniGet(FicheroIniPuntosControl, identificador, "pk", "0"))
            ' g) DistEje
            pc_DistEje = Val(mINI.IniGet(FicheroIniPuntosControl, identificador, "distEje", "0"))
            ' h) Radio
            pc_radio = Val(mINI.IniGet(FicheroIniPuntosControl, identificador, "radio", "1"))
            ' i) Color
            pc_color = mINI.IniGet(FicheroIniPuntosControl, identificador, "color", "0")
            ' j) Grosor
            pc_grosor = mINI.IniGet(FicheroIniPuntosControl, identificador, "grosor", "1")
            ' k) Tipo
            pc_tipo = mINI.IniGet(FicheroIniPuntosControl, identificador, "tipo", "1")


            oPuntito = New cPunto3D(pc_nombre, pc_act, pc_offX, pc_offY, pc_offZ, pc_PK, pc_DistEje, pc_radio, pc_color, pc_grosor, pc_tipo)
            ListaPuntosControl.Add(oPuntito)
        Next

    End Sub


    Public Sub EditarPuntoControl(ByVal Posicion As Integer, ByVal PC_Activado As Boolean, ByVal PC_Nombre As String, ByVal PC_OffsetX As Double, ByVal PC_OffsetY As Double, ByVal PC_OffsetZ As Double, ByVal PC_PK As Double, ByVal PC_DEje As Double, ByVal PC_Color As Double, ByVal PC_Radio As Double, ByVal PC_Grosor As Integer, ByVal PC_Tipo As Integer)

        ' Posicion is 1-based like Collection, and a position out of range is ignored without
        ' notice. ListaPuntosControl must already exist.
        If (Posicion <= 0) Or (Posicion > ListaPuntosControl.Count) Then
            Exit Sub
        End If

        ' Carga de los valores
        ListaPuntosControl.Item(Posicion).Activado = PC_Activado
        ListaPuntosControl.Item(Posicion).Nombre = PC_Nombre
        ListaPuntosControl.Item(Posicion).X_Local = PC_OffsetX
        ListaPuntosControl.Item(Posicion).Y_Local = PC_OffsetY
        ListaPuntosControl.Item(Posicion).Z_Local = PC_OffsetZ
        ListaPuntosControl.Item(Posicion).PK_Final = PC_PK
        ListaPuntosControl.Item(Posicion).DistEje_final = PC_DEje
        ListaPuntosControl.Item(Posicion).Radio = PC_Radio
        ListaPuntosControl.Item(Posicion).Color = PC_Color
        ListaPuntosControl.Item(Posicion).Grosor = PC_Grosor
        ListaPuntosControl.Item(Posicion).Tipo = PC_Tipo
    End Sub

    ''' <summary>
    ''' Total is written first and the sections are numbered 1 to Count. PC_ sections left above
    ''' Count by earlier saves stay in the file but are never read, since loading stops at total.
    ''' Values are rounded to three decimals, so 1.23456 is written as 1.235.
    ''' </summary>
    Public Sub GuardarPuntosControl(ByVal FicheroIniPuntosControl As String)

        ' Se escribe el número de puntos de control
        mINI.IniWrite(FicheroIniPuntosControl, "General", "total", (Str(ListaPuntosControl.Count)))

        For i As Integer = 1 To ListaPuntosControl.Count


            Dim identificador As String = "PC_" + Trim(Str(i))

            Dim pc_nombre, pc_act, pc_color, pc_grosor, pc_tipo As String
            Dim pc_offX, pc_offY, pc_offZ, pc_PK, pc_DistEje, pc_radio As String

            ' a) Estado
            pc_act = ListaPuntosControl(i).Activado
            ' b) Nombre
            pc_nombre = ListaPuntosControl(i).Nombre
            ' c) offsetX
            pc_offX = Format(ListaPuntosControl(i).X_Local, "0.000")
            ' Format follows the current culture, but ConfigurarPuntosControl reads these values
            ' with Val, which accepts only a period as the decimal separator.
            rutpunto(pc_offX)
            ' d) offsetY
            pc_offY = Format(ListaPuntosControl(i).Y_Local, "0.000")
            rutpunto(pc_offY)
            ' e) offsetZ
            pc_offZ = Format(ListaPuntosControl(i).Z_Local, "0.000")
            rutpunto(pc_offZ)
            ' f) PK
            pc_PK = Format(ListaPuntosControl(i).PK_Final, "0.000")
            rutpunto(pc_PK)
            ' g) DistEje
            pc_DistEje = Format(ListaPuntosControl(i).DistEje_Final, "0.000")
            rutpunto(pc_DistEje)
            ' h) Radio
            pc_radio = Format(ListaPuntosControl(i).Radio, "0.000")
            rutpunto(pc_radio)
            ' i) Color
            pc_color = Trim(ListaPuntosControl(i).Color)
            ' j) Grosor
            pc_grosor = Trim(ListaPuntosControl(i).Grosor)
            ' k) Tipo
            pc_tipo = Trim(ListaPuntosControl(i).Tipo)

            ' Se escriben los datos correspondientes a cada punto
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "ver", pc_act)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "nombre", pc_nombre)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "offsetX", pc_offX)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "offsetY", pc_offY)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "offsetZ", pc_offZ)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "pk", pc_PK)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "distEje", pc_DistEje)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "radio", pc_radio)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "color", pc_color)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "grosor", pc_grosor)
            mINI.IniWrite(FicheroIniPuntosControl, identificador, "tipo", pc_tipo)

        Next

    End Sub

    ''' <summary>
    ''' Expects ConfigurarCajon, ConfigurarPuntosControl, CalcularMatInicio, CalculaBloque3D_Inicio
    ''' and CalculaPuntosControl3D_Inicio to have run first, because UTM values are built only from
    ''' the _trans coordinates. Each point is mapped as UTM = Matriu_UVN · trans + GPS1 position.
    ''' When alisteje is empty only UTM is filled, and PK and offset keep their old values.
    ''' </summary>
    Public Sub Calcular_Cajon(ByRef oEquip As cEquipo, ByRef oEquip2 As cEquipo, ByRef oEquip3 As cEquipo, ByRef oProyec As cProyecto)

        Dim i As Integer
        Dim x_proyecGPS As Double
        Dim y_proyecGPS As Double

        ' If any receiver has Estado 0 the calculation stops with Valido False, and every point
        ' keeps the UTM, PK and offset of the last complete run.
        If oEquip.Estado = 0 Or oEquip2.Estado = 0 Or oEquip3.Estado = 0 Then
            Valido = False
            Exit Sub
        End If

        ' En primer lugar, almacenamos las coordenadas de los GPS_1 GPS_2 GPS_3
        coorX_GPS1 = oEquip.UTM_Este
        coorY_GPS1 = oEquip.UTM_Norte
        coorZ_GPS1 = oEquip.UTM_CotaOrtometrica

        coorX_GPS2 = oEquip2.UTM_Este
        coorY_GPS2 = oEquip2.UTM_Norte
        coorZ_GPS2 = oEquip2.UTM_CotaOrtometrica

        coorX_GPS3 = oEquip3.UTM_Este
        coorY_GPS3 = oEquip3.UTM_Norte
        coorZ_GPS3 = oEquip3.UTM_CotaOrtometrica

        ' Valido becomes True as soon as the matrix is built, before any point is transformed.
        If CalcularMatGPS() Then
            Valido = True
        Else
            Valido = False
            Exit Sub
        End If

        ' Se transforma la posicion de cada vertice del cajón
        For i = 1 To 8  '' El 9o punto es en centro de gravedad del cajón y se trata aparte

            ' CALCULO DE COORDENADAS HORIZONTALES
            ListaPuntos(i).X_utm = Matriu_UVN(1).valor * ListaPuntos(i).X_trans + Matriu_UVN(2).valor * ListaPuntos(i).Y_trans + Matriu_UVN(3).valor * ListaPuntos(i).Z_trans + Tx
            ' Items 1-3 of Matriu_UVN produce X, items 4-6 produce Y and items 7-9 produce Z. The
            ' GPS1 position is added last.
            ListaPuntos(i).Y_utm = Matriu_UVN(4).valor * ListaPuntos(i).X_trans + Matriu_UVN(5).valor * ListaPuntos(i).Y_trans + Matriu_UVN(6).valor * ListaPuntos(i).Z_trans + Ty
            ListaPuntos(i).z_utm = Matriu_UVN(7).valor * ListaPuntos(i).X_trans + Matriu_UVN(8).valor * ListaPuntos(i).Y_trans + Matriu_UVN(9).valor * ListaPuntos(i).Z_trans + Tz

            If Not alisteje.Count = 0 Then
                ' Se calcula la distancia y PK
                Call rut_calcula_DistPK(alisteje, ListaPuntos(i).X_utm, ListaPuntos(i).Y_utm, _
                                        ListaPuntos(i).disteje, ListaPuntos(i).pk, ListaPuntos(i).X_proyec, ListaPuntos(i).Y_proyec, proyectadoSiNo)

                ' Si el elemento está en el eje, se mira donde está el bloque. Si está en el talud o biselado, se recalcula DistEje
                ' Si el elemento está a la derecha del teórico su valor de DistEje será positivo
                '                       a izquierda                  negativo
                '   Esto vale para calzada central. Para otros tipos de explanación puede cambiar
                ' En ese caso los vértices V1 V2 V3 V4 son los del ancho de cajón. Los otros V5 V6 V7 V8 son intermedios, que se calculan a partir de V1 V2 V3 V4
                ' Por tanto tienen que ir corregidos respecto a esos vértices en una cantidad = oProyec.cajon_retranqueo

                If oProyecto.referen_SentidoPK = 0 Then

                    ' Vertices 3, 4, 7 and 8 lie at local X = Ancho. Their offset is moved by
                    ' Ancho, subtracted in sentido 0 and added otherwise, and then every vertex
                    ' gets +retranqueo. Example: raw 8.0, Ancho 6, retranqueo 0.5 in sentido 0
                    ' gives 8.0 − 6 + 0.5 = 2.5.
                    If i = 3 Or i = 4 Or i = 7 Or i = 8 Then
                        ListaPuntos(i).disteje = ListaPuntos(i).disteje - oCajon.Ancho
                    End If
                    ListaPuntos(i).disteje = ListaPuntos(i).disteje + oProyec.cajon_retranqueo
                    ListaPuntos(i).proyectado = proyectadoSiNo

                Else

                    If i = 3 Or i = 4 Or i = 7 Or i = 8 Then
                        ListaPuntos(i).disteje = ListaPuntos(i).disteje + oCajon.Ancho
                    End If
                    ListaPuntos(i).disteje = ListaPuntos(i).disteje + oProyec.cajon_retranqueo
                    ListaPuntos(i).proyectado = proyectadoSiNo

                End If

            End If

        Next

        ' Se transforma la posicion del centro del cajón (punto 9)

        ' CALCULO DE COORDENADAS HORIZONTALES
        ListaPuntos(9).X_utm = Matriu_UVN.Item(1).valor * ListaPuntos(9).X_trans + Matriu_UVN.Item(2).valor * ListaPuntos(9).Y_trans + Matriu_UVN.Item(3).valor * ListaPuntos(9).Z_trans + Tx
        ListaPuntos(9).Y_utm = Matriu_UVN.Item(4).valor * ListaPuntos(9).X_trans + Matriu_UVN.Item(5).valor * ListaPuntos(9).Y_trans + Matriu_UVN.Item(6).valor * ListaPuntos(9).Z_trans + Ty
        ListaPuntos(9).Z_utm = Matriu_UVN.Item(7).valor * ListaPuntos(9).X_trans + Matriu_UVN.Item(8).valor * ListaPuntos(9).Y_trans + Matriu_UVN.Item(9).valor * ListaPuntos(9).Z_trans + Tz

        ' Se calcula la distancia y PK
        If Not alisteje.Count = 0 Then
            ' The loop above ended with i = 9, so ListaPuntos(i) here is point 9.
            Call rut_calcula_DistPK(alisteje, ListaPuntos(9).X_utm, ListaPuntos(9).Y_utm, ListaPuntos(9).disteje, ListaPuntos(9).pk, ListaPuntos(i).X_proyec, ListaPuntos(i).Y_proyec, proyectadoSiNo)

            ' Si el elemento está en el eje, se mira donde está el bloque. Si está en el talud o biselado, se recalcula DistEje
            ' Si el elemento está a la derecha del teórico su valor de DistEje será positivo
            '                       a izquierda                  negativo

            If oProyecto.referen_SentidoPK = 0 Then

                ' The centre is moved by half the width and then gets +retranqueo, as the vertices
                ' do and as the theoretical caisson (mat_Vteo) lies. Example: raw 8.0, Ancho 6,
                ' retranqueo 0.5 gives 8.0 − 3 + 0.5 = 5.5 in sentido 0, and 8.0 + 3 + 0.5 = 11.5
                ' otherwise.
                ListaPuntos(9).disteje = ListaPuntos(9).disteje - (oCajon.Ancho / 2)
                ListaPuntos(9).disteje = ListaPuntos(9).disteje + oProyec.cajon_retranqueo
                ListaPuntos(9).proyectado = proyectadoSiNo

            Else

                ListaPuntos(9).disteje = ListaPuntos(9).disteje + (oCajon.Ancho / 2)
                ListaPuntos(9).disteje = ListaPuntos(9).disteje + oProyec.cajon_retranqueo
                ListaPuntos(9).proyectado = proyectadoSiNo

            End If
        End If


        ' Se transforma las posicion de los GPS
        If alisteje.Count <> 0 Then
            ' ___________________________________________________________
            ' GPS 1
            ' ___________________________________________________________
            Call rut_calcula_DistPK(alisteje, coorX_GPS1, coorY_GPS1, oProyec.GPS1_distancia, oProyec.GPS1_pk, x_proyecGPS, y_proyecGPS, proyectadoSiNo)

            ' Antenna offsets get +retranqueo whatever the PK direction. The results are stored in
            ' the project object, not in this class.
            oProyec.GPS1_distancia = oProyec.GPS1_distancia + oProyec.cajon_retranqueo
            oProyecto.GPS1_proyectado = proyectadoSiNo


            ' ___________________________________________________________
            ' GPS 2
            ' ___________________________________________________________
            Call rut_calcula_DistPK(alisteje, coorX_GPS2, coorY_GPS2, oProyec.GPS2_distancia, oProyec.GPS2_pk, x_proyecGPS, y_proyecGPS, proyectadoSiNo)

            oProyec.GPS2_distancia = oProyec.GPS2_distancia + oProyec.cajon_retranqueo
            oProyecto.GPS2_proyectado = proyectadoSiNo


            ' ___________________________________________________________
            ' GPS 3
            ' ___________________________________________________________
            Call rut_calcula_DistPK(alisteje, coorX_GPS3, coorY_GPS3, oProyec.GPS3_distancia, oProyec.GPS3_pk, x_proyecGPS, y_proyecGPS, proyectadoSiNo)

            oProyec.GPS3_distancia = oProyec.GPS3_distancia + oProyec.cajon_retranqueo
            oProyecto.GPS3_proyectado = proyectadoSiNo
        End If


        '-------------------------------------------------------------------------------------
        ' REALIZAMOS LA TRANSFORMACION DE COORDENADAS DE LOS PUNTOS DE CONTROL
        '-------------------------------------------------------------------------------------

        If ListaPuntosControl.Count = 0 Then
            ' ListaPuntosControl must already exist. If it is empty, the calculation ends here,
            ' after the vertices and antennas are done.
            Exit Sub
        End If

        ' Se transforma la posicion de cada punto de control
        For i = 1 To ListaPuntosControl.Count

            ' Inactive control points are skipped and keep whatever UTM, PK and offset they had
            ' before.
            If oCajon.ListaPuntosControl(i).activado = True Then        ' solo en los puntos de control activados

                ' CALCULO DE COORDENADAS HORIZONTALES
                ListaPuntosControl(i).x_utm = Matriu_UVN.Item(1).valor * ListaPuntosControl(i).X_trans + Matriu_UVN.Item(2).valor * ListaPuntosControl(i).Y_trans + Matriu_UVN.Item(3).valor * ListaPuntosControl(i).Z_trans + Tx
                ListaPuntosControl(i).y_utm = Matriu_UVN.Item(4).valor * ListaPuntosControl(i).X_trans + Matriu_UVN.Item(5).valor * ListaPuntosControl(i).Y_trans + Matriu_UVN.Item(6).valor * ListaPuntosControl(i).Z_trans + Ty
                ListaPuntosControl(i).z_utm = Matriu_UVN.Item(7).valor * ListaPuntosControl(i).X_trans + Matriu_UVN.Item(8).valor * ListaPuntosControl(i).Y_trans + Matriu_UVN.Item(9).valor * ListaPuntosControl(i).Z_trans + Tz

                If Not alisteje.Count = 0 Then
                    ' Se calcula la distancia y PK
                    Call rut_calcula_DistPK(alisteje, ListaPuntosControl(i).X_utm, ListaPuntosControl(i).Y_utm, _
                                            ListaPuntosControl(i).disteje, ListaPuntosControl(i).pk, _
                                               ListaPuntosControl(i).X_proyec, ListaPuntosControl(i).Y_proyec, proyectadoSiNo)

                    ' Si el elemento está en el eje, se mira donde está el bloque. Si está en el talud o biselado, se recalcula DistEje
                    ' Si el elemento está a la derecha del teórico su valor de DistEje será positivo
                    '                       a izquierda                  negativo
                    '   Esto vale para calzada central. Para otros tipos de explanación puede cambiar
                    ' En ese caso los vértices V1 V2 V3 V4 son los del ancho de cajón. Los otros V5 V6 V7 V8 son intermedios, que se calculan a partir de V1 V2 V3 V4
                    ' Por tanto tienen que ir corregidos respecto a esos vértices en una cantidad = retranqueo

                    If oProyecto.referen_SentidoPK = 0 Then

                        ' Control points get only the retranqueo shift, added in both directions as
                        ' for the vertices, with no width correction.
                        ListaPuntosControl(i).disteje = ListaPuntosControl(i).disteje + oProyec.cajon_retranqueo
                        ListaPuntosControl(i).proyectado = proyectadoSiNo

                    Else

                        ListaPuntosControl(i).disteje = ListaPuntosControl(i).disteje + oProyec.cajon_retranqueo
                        ListaPuntosControl(i).proyectado = proyectadoSiNo

                    End If

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Uses the Matriu_UVN and translation from the last CalcularMatGPS without checking Valido.
    ''' alistPC is indexed from 0.
    ''' </summary>
    Public Sub Calcular_PuntosControl(ByRef oProyec As cProyecto)

        Dim i As Integer
        Dim coord As New regispuntocontrol

        For i = 0 To alistPC.Count - 1

            coord = alistPC.Item(i)

            ' CALCULO DE COORDENADAS HORIZONTALES
            coord.UTM_X = Matriu_UVN.Item(1).valor * coord.trans_X + Matriu_UVN.Item(2).valor * coord.trans_Y + Matriu_UVN.Item(3).valor * coord.trans_Z + Tx
            coord.UTM_Y = Matriu_UVN.Item(4).valor * coord.trans_X + Matriu_UVN.Item(5).valor * coord.trans_Y + Matriu_UVN.Item(6).valor * coord.trans_Z + Ty
            coord.UTM_Z = Matriu_UVN.Item(7).valor * coord.trans_X + Matriu_UVN.Item(8).valor * coord.trans_Y + Matriu_UVN.Item(9).valor * coord.trans_Z + Tz

            ' Writing the element back keeps the change in alistPC whether regispuntocontrol is a
            ' structure or a class.
            alistPC.Item(i) = coord
        Next


    End Sub

    Public Function CalcularMatGPS() As Boolean ' Calcula la matriz

        CalcularMatGPS = True
        Dim oElemMat As cElemMatriz

        Dim dX1 As Double   ' Las delta y delta Z sexten para calcular los
        Dim dY1 As Double   ' producteos vectoriales
        Dim dZ1 As Double

        Dim dX2 As Double   ' Las delta y delta Z sexten para calcular los
        Dim dY2 As Double   ' producteos vectoriales
        Dim dZ2 As Double

        ' The frame comes from the three antennas. N is (GPS3−GPS1)×(GPS2−GPS1), U is
        ' (GPS2−GPS1)×N and V is N×U, so V runs along GPS1→GPS2 and U lies across it in the
        ' antenna plane. Example: GPS1 (0,0,0), GPS2 (1,0,0) and GPS3 (0,1,0) give N (0,0,−1), U
        ' (0,1,0) and V (1,0,0). CalcularMatInicio builds the same frame from the offsets, so
        ' receiver 1, 2 and 3 must match offset 1, 2 and 3.
        dX1 = coorX_GPS2 - coorX_GPS1
        dY1 = coorY_GPS2 - coorY_GPS1
        dZ1 = coorZ_GPS2 - coorZ_GPS1

        dX2 = coorX_GPS3 - coorX_GPS1
        dY2 = coorY_GPS3 - coorY_GPS1
        dZ2 = coorZ_GPS3 - coorZ_GPS1

        ' Calculo del vector normal, Se usacomo eje Z
        ProducteVectorial(dX2, dY2, dZ2, dX1, dY1, dZ1, Nx, Ny, Nz)


        ' Normalizacion del vector
        Normalitzar(Nx, Ny, Nz)

        ' Calculo del eje X con el producto vectorial
        ProducteVectorial(dX1, dY1, dZ1, Nx, Ny, Nz, Ux, Uy, Uz)

        ' Normalizacion del eje X
        Normalitzar(Ux, Uy, Uz)

        ' Calculo del eje Y con el producto vectorial
        ProducteVectorial(Nx, Ny, Nz, Ux, Uy, Uz, Vx, Vy, Vz)

        ' Failure is reported only when all nine components are exactly zero. In that case
        ' Matriu_UVN and Tx, Ty, Tz keep their previous values, and Calcular_Cajon leaves Valido
        ' False. Otherwise GPS1 becomes the origin, which is why the _trans coordinates are
        ' measured from it.
        If (Nx = 0 And Ny = 0 And Nz = 0 And Ux = 0 And Uy = 0 And Uz = 0 And Vx = 0 And Vy = 0 And Vz = 0) Then
            CalcularMatGPS = False
        Else


            ' Calculo del vector de translacion
            Tx = coorX_GPS1
            Ty = coorY_GPS1
            Tz = coorZ_GPS1

            Matriu_XYZ = New Collection
            Matriu_UVN = New Collection

            ' La primera columna será U
            oElemMat = New cElemMatriz
            oElemMat.Valor = Ux
            Matriu_XYZ.Add(oElemMat)
            oElemMat = New cElemMatriz
            oElemMat.Valor = Uy
            Matriu_XYZ.Add(oElemMat)
            oElemMat = New cElemMatriz
            oElemMat.Valor = Uz
            Matriu_XYZ.Add(oElemMat)

            ' La segunda columna será V
            oElemMat = New cElemMatriz
            oElemMat.Valor = Vx
            Matriu_XYZ.Add(oElemMat)
            oElemMat = New cElemMatriz
            oElemMat.Valor = Vy
            Matriu_XYZ.Add(oElemMat)
            oElemMat = New cElemMatriz
            oElemMat.Valor = Vz
            Matriu_XYZ.Add(oElemMat)

            ' La tercera columna será N
            oElemMat = New cElemMatriz
            oElemMat.Valor = Nx
            Matriu_XYZ.Add(oElemMat)
            oElemMat = New cElemMatriz
            oElemMat.Valor = Ny
            Matriu_XYZ.Add(oElemMat)
            oElemMat = New cElemMatriz
            oElemMat.Valor = Nz
            Matriu_XYZ.Add(oElemMat)

            ' Se calcula la matriz inversa 
            Call MatriuInversa(Matriu_XYZ, Matriu_UVN)

        End If

    End Function

    ''' <summary>
    ''' Uses the same axis construction as CalcularMatGPS, but on the designed antenna offsets, and
    ''' here V is normalized as well. The translation is GPS1's offset raised by alturaCentroFaseGPS
    ''' and projected onto U, V and N. Example: offset1 (0,0,2), phase height 0.1 and U, V, N along
    ''' X, Y, Z give Tx_ori 0, Ty_ori 0, Tz_ori 2.1. Run it again after any change to the offsets or
    ''' to the phase-centre height.
    ''' </summary>
    Public Function CalcularMatInicio() As Boolean
        CalcularMatInicio = True
        Dim oElemMat As cElemMatriz

        Dim dX1 As Double   ' Las delta y delta Z sexten para calcular los
        Dim dY1 As Double   ' producteos vectoriales
        Dim dZ1 As Double

        Dim dX2 As Double   ' Las delta y delta Z sexten para calcular los
        Dim dY2 As Double   ' producteos vectoriales
        Dim dZ2 As Double

        dX1 = offsetX_GPS2 - offsetX_GPS1
        dY1 = offsetY_GPS2 - offsetY_GPS1
        dZ1 = offsetZ_GPS2 - offsetZ_GPS1

        dX2 = offsetX_GPS3 - offsetX_GPS1
        dY2 = offsetY_GPS3 - offsetY_GPS1
        dZ2 = offsetZ_GPS3 - offsetZ_GPS1

        ' Calculo del vector normal, Se usacomo eje Z
        ProducteVectorial(dX2, dY2, dZ2, dX1, dY1, dZ1, Nx_ori, Ny_ori, Nz_ori)

        ' Normalizacion del vector
        Normalitzar(Nx_ori, Ny_ori, Nz_ori)

        ' Calculo del eje X con el producto vectorial
        ProducteVectorial(dX1, dY1, dZ1, Nx_ori, Ny_ori, Nz_ori, Ux_ori, Uy_ori, Uz_ori)

        ' Normalizacion del eje X
        Normalitzar(Ux_ori, Uy_ori, Uz_ori)

        ' Calculo del eje Y con el producto vectorial
        ProducteVectorial(Nx_ori, Ny_ori, Nz_ori, Ux_ori, Uy_ori, Uz_ori, Vx_ori, Vy_ori, Vz_ori)

        ' Normalizacion de V
        Normalitzar(Vx_ori, Vy_ori, Vz_ori)


        If (Nx_ori = 0 And Ny_ori = 0 And Nz_ori = 0 And Ux_ori = 0 And Uy_ori = 0 And Uz_ori = 0 And Vx_ori = 0 And Vy_ori = 0 And Vz_ori = 0) Then
            CalcularMatInicio = False
        Else

            ' Calculo del vector de translacion
            ' Se traslada el punto al centro fase del GPS

            Tx_ori = ProducteEscalar(offsetX_GPS1, offsetY_GPS1, offsetZ_GPS1 + alturaCentroFaseGPS, Ux_ori, Uy_ori, Uz_ori)
            Ty_ori = ProducteEscalar(offsetX_GPS1, offsetY_GPS1, offsetZ_GPS1 + alturaCentroFaseGPS, Vx_ori, Vy_ori, Vz_ori)
            Tz_ori = ProducteEscalar(offsetX_GPS1, offsetY_GPS1, offsetZ_GPS1 + alturaCentroFaseGPS, Nx_ori, Ny_ori, Nz_ori)

            ' Both collections receive the same cElemMatriz objects in the order U, V, N, so a
            ' change to one element shows in both. CalculaBloque3D_Inicio reads items 1-3, 4-6 and
            ' 7-9 as the rows U, V and N.
            Matriu_XYZ_ori = New Collection
            Matriu_UVN_ori = New Collection

            ' La primera columna será U
            oElemMat = New cElemMatriz
            oElemMat.Valor = Ux_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

            oElemMat = New cElemMatriz
            oElemMat.Valor = Uy_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

            oElemMat = New cElemMatriz
            oElemMat.Valor = Uz_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

            ' La segunda columna será V
            oElemMat = New cElemMatriz
            oElemMat.Valor = Vx_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

            oElemMat = New cElemMatriz
            oElemMat.Valor = Vy_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

            oElemMat = New cElemMatriz
            oElemMat.Valor = Vz_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

            ' La tercera columna será N
            oElemMat = New cElemMatriz
            oElemMat.Valor = Nx_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

            oElemMat = New cElemMatriz
            oElemMat.Valor = Ny_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

            oElemMat = New cElemMatriz
            oElemMat.Valor = Nz_ori
            Matriu_XYZ_ori.Add(oElemMat)
            Matriu_UVN_ori.Add(oElemMat)

        End If

    End Function

    ''' <summary>
    ''' Gives each point (local − GPS1 phase centre)·U, ·V and ·N as X_trans, Y_trans and Z_trans.
    ''' It needs CalcularMatInicio to have returned True, and ConfigurarCajon to have filled
    ''' ListaPuntos. Example: continuing the 2.1 case, local (0,0,0) becomes trans (0,0,−2.1).
    ''' </summary>
    Public Sub CalculaBloque3D_Inicio()
        ' Se aplica sobre los puntos del cajon la matriz inicial (junto con Tx_ori, Ty_ori y Tz_ori), que sirve para llevar
        ' las coordenadas geométricas, las obtenidas del proyecto señalando donde se coloca el GPS_1, hasta las obtenidas
        ' de mover el punto de referencia de la nuez al centro de fase del GPS.
        Dim i As Integer
        ' Without antennas that span a plane (CalcularMatInicio False) there is no frame yet, and
        ' the points keep their _trans values.
        If Matriu_UVN_ori Is Nothing Then Exit Sub
        ' All nine points are converted here, including the centre, which Calcular_Cajon handles
        ' outside its vertex loop.
        For i = 1 To ListaPuntos.Count ' 9 en vez de 8
            ListaPuntos.Item(i).X_trans = Matriu_UVN_ori.Item(1).valor * ListaPuntos.Item(i).X_local + _
                Matriu_UVN_ori.Item(2).valor * ListaPuntos.Item(i).Y_local + Matriu_UVN_ori.Item(3).valor * ListaPuntos.Item(i).Z_local - Tx_ori

            ListaPuntos.Item(i).Y_trans = Matriu_UVN_ori.Item(4).valor * ListaPuntos.Item(i).X_local + _
                Matriu_UVN_ori.Item(5).valor * ListaPuntos.Item(i).Y_local + Matriu_UVN_ori.Item(6).valor * ListaPuntos.Item(i).Z_local - Ty_ori

            ListaPuntos.Item(i).Z_trans = Matriu_UVN_ori.Item(7).valor * ListaPuntos.Item(i).X_local + _
                Matriu_UVN_ori.Item(8).valor * ListaPuntos.Item(i).Y_local + Matriu_UVN_ori.Item(9).valor * ListaPuntos.Item(i).Z_local - Tz_ori

        Next
    End Sub

    ''' <summary>
    ''' Converts only active control points, with the same row layout as CalculaBloque3D_Inicio.
    ''' </summary>
    Public Sub CalculaPuntosControl3D_Inicio()
        Dim i As Integer
        Dim contador As Integer = 0
        If Matriu_UVN_ori Is Nothing Then Exit Sub

        For i = 1 To ListaPuntosControl.Count
            If oCajon.ListaPuntosControl(i).activado = True Then
                contador = contador + 1

                ListaPuntosControl.Item(i).X_trans = Matriu_UVN_ori.Item(1).valor * ListaPuntosControl.Item(i).X_local + _
                    Matriu_UVN_ori.Item(2).valor * ListaPuntosControl.Item(i).Y_local + Matriu_UVN_ori.Item(3).valor * ListaPuntosControl.Item(i).Z_local - Tx_ori

                ListaPuntosControl.Item(i).Y_trans = Matriu_UVN_ori.Item(4).valor * ListaPuntosControl.Item(i).X_local + _
                    Matriu_UVN_ori.Item(5).valor * ListaPuntosControl.Item(i).Y_local + Matriu_UVN_ori.Item(6).valor * ListaPuntosControl.Item(i).Z_local - Ty_ori

                ListaPuntosControl.Item(i).Z_trans = Matriu_UVN_ori.Item(7).valor * ListaPuntosControl.Item(i).X_local + _
                    Matriu_UVN_ori.Item(8).valor * ListaPuntosControl.Item(i).Y_local + Matriu_UVN_ori.Item(9).valor * ListaPuntosControl.Item(i).Z_local - Tz_ori

            End If


        Next

        ' ReDim without Preserve clears both arrays. A size of contador gives indices 0 to
        ' contador.
        ReDim colorCcomple_distancia(contador)
        ReDim colorC_distancia(contador)

    End Sub

    ''' <summary>
    ''' Only stores the values. The transformation changes only after CalcularMatInicio and
    ''' CalculaBloque3D_Inicio run again.
    ''' </summary>
    Public Sub ConfigurarOffsets(ByVal CentroFase As Double, ByVal offsetX_1 As Double, ByVal offsetY_1 As Double, ByVal offsetZ_1 As Double, ByVal offsetX_2 As Double, ByVal offsetY_2 As Double, ByVal offsetZ_2 As Double, ByVal offsetX_3 As Double, ByVal offsetY_3 As Double, ByVal offsetZ_3 As Double)

        alturaCentroFaseGPS = CentroFase

        offsetX_GPS1 = offsetX_1
        offsetY_GPS1 = offsetY_1
        offsetZ_GPS1 = offsetZ_1

        offsetX_GPS2 = offsetX_2
        offsetY_GPS2 = offsetY_2
        offsetZ_GPS2 = offsetZ_2

        offsetX_GPS3 = offsetX_3
        offsetY_GPS3 = offsetY_3
        offsetZ_GPS3 = offsetZ_3

    End Sub

    Public Sub ConfigurarOffsetGPS(ByVal numGPS As Integer, ByVal offX As Double, ByVal offY As Double, ByVal offZ As Double)
        Select Case numGPS
            Case 1
                offsetX_GPS1 = offX
                offsetY_GPS1 = offY
                offsetZ_GPS1 = offZ
            Case 2
                offsetX_GPS2 = offX
                offsetY_GPS2 = offY
                offsetZ_GPS2 = offZ
            Case 3
                offsetX_GPS3 = offX
                offsetY_GPS3 = offY
                offsetZ_GPS3 = offZ
        End Select

    End Sub

    Public Sub ConfigurarCentroFase(ByVal CentroFase As Double)

        alturaCentroFaseGPS = CentroFase

    End Sub

    ''' <summary>
    ''' Fills rows 1-9 of mat_Vteo with the PK in column 0, X in column 1 and Y in column 2. It
    ''' reads the shared oProyecto, and each of referen_SentidoPK and referen_VerticeReferencia is
    ''' handled only for 0 and 1.
    ''' </summary>
    Public Sub calcular_PK_XYvertices_Teoricos()
        ' Se calculan los PKs de los vértices con los anchos del cajon,
        ' con el punto BAJO LUNETA o HACIA EL OTRO LADO y segun el sentido de PK

        Dim ancho, largo As Double
        Dim retranqueo As Double
        Dim radianes1, radianes2, radianes3 As Double
        Dim grados As Double
        Dim angulo As Double
        Dim pk As Double

        Dim pk_referenciacajon As Double
        Dim pk_referenciacajon_X, pk_referenciacajon_disExy, pk_referenciacajo_Y, pk_referenciacajon_pk As Double
        Dim pk_centro_X, pk_centro_Y As Double

        pk_referenciacajon = oProyecto.referen_PKdestino

        largo = oProyecto.cajon_Largo
        ancho = oProyecto.cajon_Ancho


        If oProyecto.referen_SentidoPK = 0 Then

            ' Example: reference PK 100 and largo 20 put vertices 1, 4, 5 and 8 at 100, vertices
            ' 2, 3, 6 and 7 at 120, and point 9 at 110. With vertex reference 1 the values are 80,
            ' 100 and 90.
            If oProyecto.referen_VerticeReferencia = 0 Then ' BAJOLUNETA

                pk = pk_referenciacajon
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_referenciacajon_X, pk_referenciacajo_Y, radianes1)

                ' seleccionamos los vertices que estan bajo la luneta
                mat_Vteo(1, 0) = pk
                mat_Vteo(4, 0) = pk
                mat_Vteo(5, 0) = pk
                mat_Vteo(8, 0) = pk

                pk = pk_referenciacajon + largo
                ' pk_referenciacajon_disExy and pk_referenciacajon_pk receive the X and Y of the
                ' far end, as their use in columns 1 and 2 shows.
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_referenciacajon_disExy, pk_referenciacajon_pk, radianes2)
                mat_Vteo(2, 0) = pk
                mat_Vteo(3, 0) = pk
                mat_Vteo(6, 0) = pk
                mat_Vteo(7, 0) = pk

                ' el punto central
                pk = pk_referenciacajon + largo / 2
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_centro_X, pk_centro_Y, radianes3)
                mat_Vteo(9, 0) = pk

            End If

            If oProyecto.referen_VerticeReferencia = 1 Then  ' HACIA EL OTRO LADO

                pk = pk_referenciacajon - largo
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_referenciacajon_X, pk_referenciacajo_Y, radianes1)

                ' seleccionamos los vertices que estan bajo la luneta
                mat_Vteo(1, 0) = pk
                mat_Vteo(4, 0) = pk
                mat_Vteo(5, 0) = pk
                mat_Vteo(8, 0) = pk

                pk = pk_referenciacajon
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_referenciacajon_disExy, pk_referenciacajon_pk, radianes2)
                mat_Vteo(2, 0) = pk
                mat_Vteo(3, 0) = pk
                mat_Vteo(6, 0) = pk
                mat_Vteo(7, 0) = pk

                ' el punto central
                pk = pk_referenciacajon - largo / 2
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_centro_X, pk_centro_Y, radianes3)
                mat_Vteo(9, 0) = pk

            End If

        End If

        If oProyecto.referen_SentidoPK = 1 Then

            ' PK decreases in this direction. Example: reference 100 and largo 20 give 100, 80 and
            ' 90, or 120, 100 and 110 with vertex reference 1.
            If oProyecto.referen_VerticeReferencia = 0 Then ' BAJOLUNETA

                pk = pk_referenciacajon
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_referenciacajon_X, pk_referenciacajo_Y, radianes1)

                ' seleccionamos los vertices que estan bajo la luneta
                mat_Vteo(1, 0) = pk
                mat_Vteo(4, 0) = pk
                mat_Vteo(5, 0) = pk
                mat_Vteo(8, 0) = pk

                pk = pk_referenciacajon - largo
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_referenciacajon_disExy, pk_referenciacajon_pk, radianes2)
                mat_Vteo(2, 0) = pk
                mat_Vteo(3, 0) = pk
                mat_Vteo(6, 0) = pk
                mat_Vteo(7, 0) = pk

                ' el punto central
                pk = pk_referenciacajon - largo / 2
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_centro_X, pk_centro_Y, radianes3)
                mat_Vteo(9, 0) = pk

            End If

            If oProyecto.referen_VerticeReferencia = 1 Then  ' HACIA EL OTRO LADO

                pk = pk_referenciacajon + largo
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_referenciacajon_X, pk_referenciacajo_Y, radianes1)

                ' seleccionamos los vertices que estan bajo la luneta
                mat_Vteo(1, 0) = pk
                mat_Vteo(4, 0) = pk
                mat_Vteo(5, 0) = pk
                mat_Vteo(8, 0) = pk

                pk = pk_referenciacajon
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_referenciacajon_disExy, pk_referenciacajon_pk, radianes2)
                mat_Vteo(2, 0) = pk
                mat_Vteo(3, 0) = pk
                mat_Vteo(6, 0) = pk
                mat_Vteo(7, 0) = pk

                ' el punto central
                pk = pk_referenciacajon + largo / 2
                Call rutlocaliza_X_Y_Az_sobreEje(alisteje, pk, pk_centro_X, pk_centro_Y, radianes3)
                mat_Vteo(9, 0) = pk

            End If

        End If

        ' para coger la corrección de distancia del cajón ( si es central doble, sólo retranqueo,
        ' si es postesado, hay que revisar)
        retranqueo = oProyecto.cajon_retranqueo

        ' Los azimuts vienen en grados centesimales: se giran 100g (perpendicular al eje) y se pasan a radianes

        If oProyecto.referen_SentidoPK = 0 Then

            ' SENTIDO NORMAL, la LUNETA DEL camión ESTA MIRANDO PARA PK CRECIENTES
            grados = radianes1 + 100
            ' Azimuths are in centesimal degrees. Adding 100 turns them perpendicular to the axis,
            ' the wrap applies only above 400, and gon·π/200 converts to radians. Example: 350
            ' becomes 450, then 50 gon, then π/4.
            If grados > 400 Then
                grados = grados - 400
            End If
            angulo = grados * Math.PI / 200

            ' VERTICE 1 y 4
            ' calculo  X_utm a  de A mirando de ABAJO_LUNETA PARA IZQUIERDA
            mat_Vteo(1, 1) = pk_referenciacajon_X + -1 * retranqueo * Math.Sin(angulo)
            ' calculo  y_utm
            mat_Vteo(1, 2) = pk_referenciacajo_Y + -1 * retranqueo * Math.Cos(angulo)
            ' calculo  x_utm = Tx + ancho * sin(angulo)
            mat_Vteo(4, 1) = pk_referenciacajon_X + (ancho - retranqueo) * Math.Sin(angulo)
            ' Offsets run along the perpendicular, with X from sin and Y from cos. V1 sits at
            ' −retranqueo and V4 at ancho − retranqueo. Example: ancho 6 and retranqueo 0.5 give
            ' −0.5 and 5.5, with the centre at 2.5.
            mat_Vteo(4, 2) = pk_referenciacajo_Y + (ancho - retranqueo) * Math.Cos(angulo)

            ' vertices intermedios
            ' los vertices intermedios, los ponemos en los mismos que los llevados a la misma posicion que los de la ficha grande

            mat_Vteo(5, 1) = mat_Vteo(1, 1)
            ' Vertices 5-8 reuse the plan X and Y of vertices 1-4, because the bottom face lies
            ' under the top face in plan.
            mat_Vteo(5, 2) = mat_Vteo(1, 2)

            mat_Vteo(8, 1) = mat_Vteo(4, 1)
            mat_Vteo(8, 2) = mat_Vteo(4, 2)

            ' VERTICE 2 y 3
            ' calculo de DE ABAJO LUNETA mirando hacia la IZQUIERDA
            grados = radianes2 + 100
            If grados > 400 Then
                grados = grados - 400
            End If
            angulo = grados * Math.PI / 200
            ' calculo  x_utm
            mat_Vteo(2, 1) = pk_referenciacajon_disExy + -1 * retranqueo * Math.Sin(angulo)
            ' calculo  y_utm
            mat_Vteo(2, 2) = pk_referenciacajon_pk + -1 * retranqueo * Math.Cos(angulo)
            ' calculo  x_utm
            mat_Vteo(3, 1) = pk_referenciacajon_disExy + (ancho - retranqueo) * Math.Sin(angulo)
            ' calculo  y_utm
            mat_Vteo(3, 2) = pk_referenciacajon_pk + (ancho - retranqueo) * Math.Cos(angulo)

            mat_Vteo(6, 1) = mat_Vteo(2, 1)
            mat_Vteo(6, 2) = mat_Vteo(2, 2)

            mat_Vteo(7, 1) = mat_Vteo(3, 1)
            mat_Vteo(7, 2) = mat_Vteo(3, 2)

            ' calculo el punto CENTRO RUEDA
            grados = radianes3 + 100
            If grados > 400 Then
                grados = grados - 400
            End If
            angulo = grados * Math.PI / 200
            ' calculo  x_utm
            mat_Vteo(9, 1) = pk_centro_X + (ancho / 2 - retranqueo) * Math.Sin(angulo)
            ' calculo  y_utm
            mat_Vteo(9, 2) = pk_centro_Y + (ancho / 2 - retranqueo) * Math.Cos(angulo)

        End If

        If oProyecto.referen_SentidoPK = 1 Then

            ' SENTIDO CONTRARIO, la LUNETA DEL camión ESTA MIRANDO PARA PK DECRECIENTES
            grados = radianes1 + 100
            If grados > 400 Then
                grados = grados - 400
            End If
            angulo = grados * Math.PI / 200

            ' VERTICE 1 y 4
            ' calculo  X_utm a  de A mirando de ABAJO_LUNETA PARA IZQUIERDA
            mat_Vteo(1, 1) = pk_referenciacajon_X + -1 * retranqueo * Math.Sin(angulo)
            ' calculo  y_utm
            mat_Vteo(1, 2) = pk_referenciacajo_Y + -1 * retranqueo * Math.Cos(angulo)
            ' calculo  x_utm = Tx - ancho * sin(angulo)
            mat_Vteo(4, 1) = pk_referenciacajon_X + (-(ancho + retranqueo)) * Math.Sin(angulo)

            ' In sentido 1 the far side lies at −(ancho + retranqueo). Example: ancho 6 and
            ' retranqueo 0.5 put V4 at −6.5 and the centre at −3.5, while V1 stays at −0.5.
            mat_Vteo(4, 2) = pk_referenciacajo_Y + (-(ancho + retranqueo)) * Math.Cos(angulo)

            ' vertices intermedios
            ' los vertices intermedios, los ponemos en los mismos que los llevados a la misma posicion que los de la ficha grande

            mat_Vteo(5, 1) = mat_Vteo(1, 1)
            mat_Vteo(5, 2) = mat_Vteo(1, 2)

            mat_Vteo(8, 1) = mat_Vteo(4, 1)
            mat_Vteo(8, 2) = mat_Vteo(4, 2)

            ' VERTICE 2 y 3
            ' calculo de DE ABAJO LUNETA mirando hacia la IZQUIERDA
            grados = radianes2 + 100
            If grados > 400 Then
                grados = grados - 400
            End If
            angulo = grados * Math.PI / 200
            ' calculo  x_utm
            mat_Vteo(2, 1) = pk_referenciacajon_disExy + -1 * retranqueo * Math.Sin(angulo)
            ' calculo  y_utm
            mat_Vteo(2, 2) = pk_referenciacajon_pk + -1 * retranqueo * Math.Cos(angulo)
            ' calculo  x_utm
            mat_Vteo(3, 1) = pk_referenciacajon_disExy + (-(ancho + retranqueo)) * Math.Sin(angulo)
            ' calculo  y_utm
            mat_Vteo(3, 2) = pk_referenciacajon_pk + (-(ancho + retranqueo)) * Math.Cos(angulo)

            mat_Vteo(6, 1) = mat_Vteo(2, 1)
            mat_Vteo(6, 2) = mat_Vteo(2, 2)

            mat_Vteo(7, 1) = mat_Vteo(3, 1)
            mat_Vteo(7, 2) = mat_Vteo(3, 2)

            ' calculo el punto CENTRO RUEDA
            grados = radianes3 + 100
            If grados > 400 Then
                grados = grados - 400
            End If
            angulo = grados * Math.PI / 200
            ' calculo  x_utm
            mat_Vteo(9, 1) = pk_centro_X + (-(ancho / 2 + retranqueo)) * Math.Sin(angulo)
            ' calculo  y_utm
            mat_Vteo(9, 2) = pk_centro_Y + (-(ancho / 2 + retranqueo)) * Math.Cos(angulo)

        End If

    End Sub

    ''' <summary>
    ''' Reads the plan corners of a block already laid. The caller must pass mat_Vfonde zeroed,
    ''' because 0 in column 1 marks a free row, so a real X of exactly 0 counts as free. The first
    ''' V1 to V4 lines fill rows 1-4, and each later line with the same label overwrites rows 5-8.
    ''' Example: three V1 lines A, B and C leave row 1 = A and row 5 = C. The parameter hides the
    ''' mat_Vfonde field.
    ''' </summary>
    Public Sub cargar_cajonfondeado(ByVal nomCajonDepo As String, ByRef mat_Vfonde As System.Array)

        Dim linea As String
        Dim l1 As String
        Dim carac As String
        Dim campos(20) As String   ' sólo se leen 20 campos
        Dim numveces As Integer

        Dim fd As Integer
        fd = FreeFile()

        FileOpen(fd, nomCajonDepo, OpenMode.Input)

        Do Until EOF(fd)
            linea = LineInput(fd)
            l1 = Mid(linea, 1, 1)
            ' Los comentarios empiezan con *
            ' las lineas en blanco no hay que procesarlas
            If l1 = "*" Or Trim(linea) = "" Then
                ' Lines starting with * and blank lines are skipped.
                GoTo sigcajon
            End If
            carac = " "
            ' campos(1) holds the label, and campos(3) and campos(4) are stored as X and Y. Val
            ' turns non-numeric text into 0, and labels other than V1 to V4 are ignored.
            rut_obtener_camposdedatos(linea, carac, campos, numveces)
            If numveces <> 0 Then

                Select Case campos(1)

                    Case "V1"
                        If mat_Vfonde(1, 1) = 0 Then
                            mat_Vfonde(1, 1) = Val(campos(3))
                            mat_Vfonde(1, 2) = Val(campos(4))
                        Else
                            mat_Vfonde(5, 1) = Val(campos(3))
                            mat_Vfonde(5, 2) = Val(campos(4))
                        End If

                    Case "V2"
                        If mat_Vfonde(2, 1) = 0 Then
                            mat_Vfonde(2, 1) = Val(campos(3))
                            mat_Vfonde(2, 2) = Val(campos(4))

                        Else
                            mat_Vfonde(6, 1) = Val(campos(3))
                            mat_Vfonde(6, 2) = Val(campos(4))
                        End If

                    Case "V3"
                        If mat_Vfonde(3, 1) = 0 Then
                            mat_Vfonde(3, 1) = Val(campos(3))
                            mat_Vfonde(3, 2) = Val(campos(4))
                        Else
                            mat_Vfonde(7, 1) = Val(campos(3))
                            mat_Vfonde(7, 2) = Val(campos(4))
                        End If

                    Case "V4"
                        If mat_Vfonde(4, 1) = 0 Then
                            mat_Vfonde(4, 1) = Val(campos(3))
                            mat_Vfonde(4, 2) = Val(campos(4))
                        Else
                            mat_Vfonde(8, 1) = Val(campos(3))
                            mat_Vfonde(8, 2) = Val(campos(4))
                        End If

                End Select
            End If
sigcajon:
        Loop

        FileClose(fd)

    End Sub

End Class
