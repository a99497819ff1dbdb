Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Arranque común: el programa se abre una sola vez como lo hace My.Application (la instancia por
''' defecto de Form1) y las pruebas trabajan sobre él. CaseCFG.ini se repone tras cada prueba que
''' lo cambia.
''' </summary>
Module Programa

    Private iniOriginal As String
    Private ventana As Form1

    Public ReadOnly Property Carpeta As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ' Form1 tal como la crea My.Application.OnCreateMainForm, ya cargada
    Public Function Principal() As Form1
        If ventana Is Nothing Then
            iniOriginal = File.ReadAllText(Path.Combine(Carpeta, "CaseCFG.ini"))
            ventana = Colocación_Bloques_1.My.MyProject.Forms.Form1
            ventana.Show()
            Application.DoEvents()
        End If
        Return ventana
    End Function

    Public Sub ReponerIni()
        File.WriteAllText(Path.Combine(Carpeta, "CaseCFG.ini"), iniOriginal)
        oProyecto.LeerConfiguracion(oProyecto.archivoini)
    End Sub

    ' llama a un miembro privado del formulario (sus manejadores de eventos)
    Public Function Llamar(objeto As Object, nombre As String, ParamArray args() As Object) As Object
        Return objeto.GetType().GetMethod(nombre, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(objeto, args)
    End Function

    ' campo o propiedad privada (los WithEvents son propiedades)
    Public Function Campo(objeto As Object, nombre As String) As Object
        Const todos As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim c As FieldInfo = objeto.GetType().GetField(nombre, todos)
        If c IsNot Nothing Then Return c.GetValue(objeto)
        Return objeto.GetType().GetProperty(nombre, todos).GetValue(objeto)
    End Function

    ' diálogos ya contestados: se liberan al cerrarse (Mono finaliza al salir los que quedan, y
    ' para entonces sus fuentes ya no sirven)
    Private ReadOnly dialogos As New List(Of Form)

    Public Sub Limpiar()
        For Each d As Form In dialogos.ToList()
            ' los de Windows Forms (ficheros, mensajes) los gestiona su componente
            If Not d.Visible And Not d.GetType().FullName.StartsWith("System.Windows.Forms.") Then
                d.Dispose()
                dialogos.Remove(d)
            End If
        Next
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ' contesta el próximo diálogo modal que se abra: accion recibe el formulario abierto
    Public Sub AlAbrirse(accion As Action(Of Form))
        Limpiar()
        Dim reloj As New Timer With {.Interval = 50}
        Dim previos As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        AddHandler reloj.Tick, Sub()
                                  For Each f As Form In Application.OpenForms
                                      If Not previos.Contains(f) AndAlso f.Visible Then
                                          reloj.Stop()
                                          reloj.Dispose()
                                          dialogos.Add(f)
                                          accion(f)
                                          Exit Sub
                                      End If
                                  Next
                              End Sub
        reloj.Start()
    End Sub

    ' cada formulario nuevo que se muestre pasa a manejador, hasta que se pare el reloj
    Public Function Vigilar(manejador As Action(Of Form)) As Timer
        Limpiar()
        Dim reloj As New Timer With {.Interval = 50}
        Dim vistos As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        AddHandler reloj.Tick, Sub()
                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                      If Not vistos.Contains(f) AndAlso f.Visible Then
                                          vistos.Add(f)
                                          dialogos.Add(f)
                                          Dim dialogo As Form = f
                                          f.BeginInvoke(Sub() manejador(dialogo))
                                          Exit Sub
                                      End If
                                  Next
                              End Sub
        reloj.Start()
        Return reloj
    End Function

    ' texto del último mensaje contestado
    Public UltimoMensaje As String = ""

    ' contesta que sí a un mensaje (FormMsgBox o MsgBox)
    Public Sub Contestar(d As Form)
        Dim texto = d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If texto IsNot Nothing Then UltimoMensaje = CStr(texto.GetValue(d))
        If TypeOf d Is FormMsgBox Then
            CType(d, FormMsgBox).boton1.PerformClick()
        ElseIf Todos(d).Any(Function(c) c.Text = "Yes") Then
            Pulsar(d, "Yes")
        Else
            d.Close()
        End If
    End Sub

    ' para el reloj y finaliza ya los diálogos cerrados (Mono los finaliza al salir, cuando sus
    ' fuentes ya no sirven)
    Public Sub Parar(reloj As Timer)
        reloj.Stop()
        Limpiar()
    End Sub

    ' pulsa un botón o menú de Form1 y maneja cada diálogo que se abra; los mensajes se contestan.
    ' Un fallo del manejador cierra su diálogo y la prueba falla con él, sin quedarse esperando.
    Public Sub Abrir(boton As ToolStripItem, manejador As Action(Of Form))
        Dim fallo As Exception = Nothing
        Dim reloj As Timer = Vigilar(Sub(d)
                                         Try
                                             If TypeOf d Is FormMsgBox Or d.GetType().Name = "MessageBoxForm" Then
                                                 Contestar(d)
                                             Else
                                                 manejador(d)
                                             End If
                                         Catch ex As Exception
                                             If fallo Is Nothing Then fallo = ex
                                             d.Close()
                                         End Try
                                     End Sub)
        Try
            boton.PerformClick()
        Finally
            Parar(reloj)
        End Try
        If fallo IsNot Nothing Then Throw New InvalidOperationException("Falló el diálogo", fallo)
    End Sub

    ' elige el elemento de un combo; en los editables además se escribe (Mono no da TextChanged
    ' al elegir)
    Public Sub Elegir(c As ComboBox, valor As String)
        If c.Items.Contains(valor) Then c.SelectedItem = valor
        If c.DropDownStyle = ComboBoxStyle.DropDown Then
            c.Text = ""
            c.Text = valor
        End If
    End Sub

    ' pulsa el botón del diálogo cuyo texto es texto
    Public Sub Pulsar(f As Form, texto As String)
        For Each c As Control In Todos(f)
            If TypeOf c Is Button AndAlso c.Text = texto Then
                CType(c, Button).PerformClick()
                Exit Sub
            End If
        Next
        f.Close()
    End Sub

    ' contesta un diálogo de fichero (Mono): escribe la ruta y pulsa Save u Open
    Public Sub ElegirFichero(d As Form, ruta As String, Optional filtro As Integer = 0)
        If filtro > 0 Then Todos(d).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = filtro - 1
        Todos(d).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = ruta
        CType(Todos(d).First(Function(c) TypeOf c Is Button AndAlso (c.Text = "Save" Or c.Text = "Open")), Button).PerformClick()
    End Sub

    Public Function Todos(c As Control) As IEnumerable(Of Control)
        Dim lista As New List(Of Control)
        For Each h As Control In c.Controls
            lista.Add(h)
            lista.AddRange(Todos(h))
        Next
        Return lista
    End Function

End Module
