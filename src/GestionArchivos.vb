' Keeps an XML configuration document in memory and reads or writes string values stored at
' Configuracion/Nodo/Clave. The document's file path is held in ficheroXMLconfig, which
' AbrirArchivo, Salvar and SalvarComo all use. hayCambios marks unsaved edits: setParametro sets
' it, while loading and saving clear it. Node and key names pass through Encode and then
' XmlConvert.EncodeLocalName in both setParametro and getParametro, so both methods build the same
' element names. External files can also be opened with their associated application.
Imports System.Xml

Public Class GestionArchivos

    Dim config As New XmlDocument
    Dim ficheroXMLconfig As String = ""

    Dim hayCambios As Boolean = False

    Public Sub New(ByVal archivo As String)

        ' With no resolver, Load does not fetch external resources that the file references.
        config.XmlResolver = Nothing
        ficheroXMLconfig = archivo
        ' An empty name starts a document holding only a declaration and a comment. It has no root
        ' element until setParametro creates Configuracion on the first write.
        If ficheroXMLconfig = "" Then
            config.AppendChild(config.CreateXmlDeclaration("1.0", "ISO-8859-1", ""))
            config.AppendChild(config.CreateComment(My.Resources.textos.PrintConfigSWIFT))

        Else
            If Not System.IO.File.Exists(ficheroXMLconfig) Then
                MsgBox("El archivo no existe", MsgBoxStyle.Exclamation, "Atención")
                ' The path is kept, so a later Salvar creates the file at that path from the empty
                ' document.
                Exit Sub   'saldremos con nueva configuracion vacia
            Else
                'load 
                config.Load(ficheroXMLconfig)
            End If
        End If

        hayCambios = False

    End Sub

    Public Sub AbrirArchivo(ByVal archivo As String)

        ficheroXMLconfig = archivo
        If Not System.IO.File.Exists(ficheroXMLconfig) Then
            ' The old content must be cleared first, because appending a second declaration to a
            ' loaded document would throw.
            config.RemoveAll()
            config.AppendChild(config.CreateXmlDeclaration("1.0", "ISO-8859-1", ""))
            config.AppendChild(config.CreateComment(My.Resources.textos.PrintConfigSWIFT))

        Else
            'cargaremos otra configuracion
            config.Load(ficheroXMLconfig)
        End If

        hayCambios = False

    End Sub

    Public Function Salvar() As Boolean
        ' A document started with an empty name cannot be saved here. The call returns False and
        ' leaves hayCambios unchanged.
        If ficheroXMLconfig <> "" Then
            config.Save(ficheroXMLconfig)
            hayCambios = False
            Return True
        Else
            MsgBox(My.Resources.textos.NombreArchivoNoDefinido, MsgBoxStyle.Exclamation, My.Resources.textos.Atención)
            Return False
        End If

    End Function


    Public Function SalvarComo(ByVal nuevoNombre As String) As Boolean
        ficheroXMLconfig = nuevoNombre
        config.Save(ficheroXMLconfig)
        ' Reloading makes the in-memory document match exactly what was written to the new file.
        config.Load(ficheroXMLconfig)
        hayCambios = False
        Return True

    End Function

    Public Function getHayCambios() As Boolean

        Return hayCambios
    End Function

    Public Function setParametro(ByVal Nodo As String, ByVal Clave As String, ByVal Value As String) As Boolean

        ' For example, "0 bits" becomes "O_bits", which is already a valid name. Without Encode,
        ' EncodeLocalName would escape the leading digit instead.
        Nodo = XmlConvert.EncodeLocalName(Encode(Nodo))
        Clave = XmlConvert.EncodeLocalName(Encode(Clave))

        Dim branchConfig As XmlElement
        branchConfig = CType(config.SelectSingleNode("Configuracion"), XmlElement)

        If branchConfig Is Nothing Then
            branchConfig = CType(config.CreateNode(XmlNodeType.Element, "Configuracion", Nothing), XmlElement)
            config.AppendChild(branchConfig)
        End If

        Dim branchNodo As XmlNode = branchConfig.SelectSingleNode(Nodo)
        If branchNodo Is Nothing Then
            branchNodo = branchConfig.AppendChild(config.CreateNode(XmlNodeType.Element, Nodo, Nothing))
        End If

        Dim elemento As XmlNode = branchNodo.SelectSingleNode(Clave)
        If elemento Is Nothing Then
            elemento = branchNodo.AppendChild(config.CreateNode(XmlNodeType.Element, Clave, Nothing))
        End If

        ' Setting InnerText replaces any earlier value, so writing the same key again overwrites
        ' it rather than adding a duplicate.
        elemento.InnerText = Value

        hayCambios = True
        Return True

    End Function

    Public Function getParametro(ByVal Nodo As String, ByVal Clave As String) As String

        Nodo = XmlConvert.EncodeLocalName(Encode(Nodo))
        Clave = XmlConvert.EncodeLocalName(Encode(Clave))

        Dim branchConfig As XmlElement
        branchConfig = CType(config.SelectSingleNode("Configuracion"), XmlElement)

        If branchConfig Is Nothing Then
            Return ""
        End If

        Dim branchNodo As XmlNode = branchConfig.SelectSingleNode(Nodo)
        If branchNodo Is Nothing Then
            Return ""
        End If

        Dim elemento As XmlNode = branchNodo.SelectSingleNode(Clave)
        If elemento Is Nothing Then
            Return ""
        End If

        ' A key saved with an empty value has no text child, so it reads back as "".
        If elemento.FirstChild Is Nothing Then
            Return ""
        Else
            Return elemento.FirstChild.Value.ToString
        End If


    End Function

    Private Function Encode(ByVal texto As String) As String

        Dim salida As String = texto.Replace(" ", "_")
        ' InStr is 1-based, so only a leading zero is replaced. Other leading digits such as "7x"
        ' are still escaped by EncodeLocalName.
        If InStr(salida, "0") = 1 Then
            salida = "O" & salida.Substring(1)
        End If
        Return salida
    End Function


    Public Function Abrir_Archivo_Externo(ByVal Ruta_y_Nombre As String, ByRef mensajeerror As String, ByVal sacarmensajeerror As Integer) As Boolean
        Try
            Using Proce As New Process
                ' Quoting keeps paths with spaces whole, and shell execution opens the file with
                ' its associated program.
                Dim SI As New ProcessStartInfo("""" & Ruta_y_Nombre & """")
                SI.UseShellExecute = True
                SI.WindowStyle = ProcessWindowStyle.Normal
                Proce.StartInfo = SI
                Proce.Start()
                ' Leaving the Using block disposes only the Process object. The started program
                ' keeps running.
                Return True
            End Using
        Catch ex As Exception
            mensajeerror = ex.Message

        End Try

        ' This is reached only after an exception. It prefixes the path to the exception text
        ' before showing it.
        mensajeerror = My.Resources.textos.ErrAbrirFicheroExterno & Ruta_y_Nombre & ControlChars.NewLine & mensajeerror
        MsgBox(mensajeerror, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)

        Return False
    End Function


End Class
