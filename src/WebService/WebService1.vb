Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebService
    
    ''' <summary>
    ''' Acts as a SOAP client for a remote web service. Each operation has a blocking method that
    ''' calls Invoke and casts the first result, and a pair of Async overloads that call InvokeAsync
    ''' and raise a matching Completed event when the reply arrives. The endpoint is read from
    ''' application settings at construction. The Url and UseDefaultCredentials properties shadow
    ''' the base ones, so the current user's default credentials are used only while the address is
    ''' a localhost one on a high port, unless a caller sets credentials itself. All operations
    ''' share one protocol instance, so its Url, credentials and pending asynchronous calls apply to
    ''' every method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebService1Soap", [Namespace]:="http://tempuri.org/")>  _
    Public Class WebService1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these callback fields holds the delegate handed to InvokeAsync for one
        ''' operation. It stays Nothing until the first Async call of that operation creates it, and
        ''' is then reused for every later call of that operation for the life of the proxy.
        ''' </summary>
        Private DevolverCentrosDeportivosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DevolverActividadesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DevolverMonitoresOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DevolverUsuarioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DevolverGrupoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DevolverTrabajadoresOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DevolverTablaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DevolverUsosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The callbacks for InsertarNuevaLineaUsos, EliminarLineaUsos and InsertarAsistencia
        ''' belong to operations without a return value, so their events carry only the error, the
        ''' cancel flag and the user state.
        ''' </summary>
        Private InsertarNuevaLineaUsosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EliminarLineaUsosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtenerNombreUsuarioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizarAsistenciaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertarAsistenciaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the credential choice counts as deliberate. It becomes True once any
        ''' caller assigns UseDefaultCredentials, or when the starting address is not local. While
        ''' it is False, moving Url from a local address to a remote one switches default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings, then decides credentials from that address
        ''' alone. No request is sent until an operation method is called.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter. The base holds no address yet, so
            ' the setter's first check returns False through its Nothing-or-empty guard and the
            ' value is simply stored.
            Me.Url = Global.USOS.My.MySettings.Default.USOS_com_lorlalia_horarios_WebService1
            ' A localhost address on port 1024 or above turns on default credentials. Any other
            ' address leaves the base default of False in place.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property sets the explicit flag to True, so the
                ' next line must run after this one to put it back to False. In the reverse order
                ' the flag would stay True, and a later switch to a remote Url would keep sending
                ' default credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting address the choice counts as explicit, so later Url
                ' changes never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared Shadows, not Overrides: the credential logic runs only when Url is set through
        ''' a variable typed as WebService1. Code that holds the proxy as SoapHttpClientProtocol
        ''' reaches the base property directly and skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the old address is local, no caller has set
                ' credentials, and the new address is not local. Example: built with localhost on
                ' port 8080 (credentials on, flag False), then Url set to a remote host, so the
                ' test is True and default credentials are turned off. Because AndAlso stops
                ' early, the new value is parsed as a Uri only when the first two tests hold; if
                ' it fails to parse, the setter throws before MyBase.Url changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing to MyBase instead of Me keeps the explicit flag False. Nothing here
                    ' turns credentials back on if Url later returns to a local address.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored only after the check, so the check compares the previous
                ' base address with the new value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any assignment, True or False, marks the choice as explicit. After
        ''' that, the Url setter leaves credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event fires once per finished Async call, from the matching
        ''' On...OperationCompleted method. Operations that return data deliver typed args built
        ''' from the results array; the three void operations deliver plain AsyncCompletedEventArgs.
        ''' </summary>
        Public Event DevolverCentrosDeportivosCompleted As DevolverCentrosDeportivosCompletedEventHandler
        
        Public Event DevolverActividadesCompleted As DevolverActividadesCompletedEventHandler
        
        Public Event DevolverMonitoresCompleted As DevolverMonitoresCompletedEventHandler
        
        Public Event DevolverUsuarioCompleted As DevolverUsuarioCompletedEventHandler
        
        Public Event DevolverGrupoCompleted As DevolverGrupoCompletedEventHandler
        
        Public Event DevolverTrabajadoresCompleted As DevolverTrabajadoresCompletedEventHandler
        
        Public Event DevolverTablaCompleted As DevolverTablaCompletedEventHandler
        
        Public Event DevolverUsosCompleted As DevolverUsosCompletedEventHandler
        
        Public Event InsertarNuevaLineaUsosCompleted As InsertarNuevaLineaUsosCompletedEventHandler
        
        Public Event EliminarLineaUsosCompleted As EliminarLineaUsosCompletedEventHandler
        
        Public Event ObtenerNombreUsuarioCompleted As ObtenerNombreUsuarioCompletedEventHandler
        
        Public Event ActualizarAsistenciaCompleted As ActualizarAsistenciaCompletedEventHandler
        
        Public Event InsertarAsistenciaCompleted As InsertarAsistenciaCompletedEventHandler
        
        ''' <summary>
        ''' Invoke looks up this method by the name given and serializes the array in the order of
        ''' its parameters, so the array must list CodInstalacion, CodUsuario and Password in that
        ''' order. A SOAP fault or transport error is thrown here as an exception rather than
        ''' returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevolverCentrosDeportivos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DevolverCentrosDeportivos(ByVal CodInstalacion As Integer, ByVal CodUsuario As Integer, ByVal Password As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("DevolverCentrosDeportivos", New Object() {CodInstalacion, CodUsuario, Password})
            ' Only the first element of results is read. If that element is Nothing, the cast
            ' gives the caller a Nothing DataTable instead of an error.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state, so the event args carry Nothing as UserState.
        ''' Callers that must tell overlapping calls apart, or cancel one, should use the overload
        ''' that takes userState.
        ''' </summary>
        Public Overloads Sub DevolverCentrosDeportivosAsync(ByVal CodInstalacion As Integer, ByVal CodUsuario As Integer, ByVal Password As String)
            Me.DevolverCentrosDeportivosAsync(CodInstalacion, CodUsuario, Password, Nothing)
        End Sub
        
        Public Overloads Sub DevolverCentrosDeportivosAsync(ByVal CodInstalacion As Integer, ByVal CodUsuario As Integer, ByVal Password As String, ByVal userState As Object)
            ' The delegate is created on first use and cached in the field, so repeated Async
            ' calls give InvokeAsync the same delegate instance.
            If (Me.DevolverCentrosDeportivosOperationCompleted Is Nothing) Then
                Me.DevolverCentrosDeportivosOperationCompleted = AddressOf Me.OnDevolverCentrosDeportivosOperationCompleted
            End If
            ' Returns at once. The base class sends the request in the background and, when it
            ' ends, calls the cached delegate through the synchronization context captured for
            ' this call, so a call started on a UI thread reports back on that thread.
            Me.InvokeAsync("DevolverCentrosDeportivos", New Object() {CodInstalacion, CodUsuario, Password}, Me.DevolverCentrosDeportivosOperationCompleted, userState)
        End Sub
        
        Private Sub OnDevolverCentrosDeportivosOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing field, so when no handler is attached the args object is
            ' never built and the reply is dropped.
            If (Not (Me.DevolverCentrosDeportivosCompletedEvent) Is Nothing) Then
                ' The base class passes InvokeCompletedEventArgs to this callback. Its Results,
                ' Error, Cancelled and UserState are copied into the typed args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When the call failed or was cancelled, Error or Cancelled is set, and handlers
                ' must check these before reading a result from the args.
                RaiseEvent DevolverCentrosDeportivosCompleted(Me, New DevolverCentrosDeportivosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only Password, so the request carries no installation or user code. The result is
        ''' the first returned element cast to DataTable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevolverActividades", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DevolverActividades(ByVal Password As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("DevolverActividades", New Object() {Password})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub DevolverActividadesAsync(ByVal Password As String)
            Me.DevolverActividadesAsync(Password, Nothing)
        End Sub
        
        Public Overloads Sub DevolverActividadesAsync(ByVal Password As String, ByVal userState As Object)
            If (Me.DevolverActividadesOperationCompleted Is Nothing) Then
                Me.DevolverActividadesOperationCompleted = AddressOf Me.OnDevolverActividadesOperationCompleted
            End If
            ' Builds the same one-element argument array as the blocking call, so both paths send
            ' identical request bodies.
            Me.InvokeAsync("DevolverActividades", New Object() {Password}, Me.DevolverActividadesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDevolverActividadesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DevolverActividadesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DevolverActividadesCompleted(Me, New DevolverActividadesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Invoke maps array positions onto this method's parameters, so CodInstalacion must stay
        ''' first and Password second.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevolverMonitores", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DevolverMonitores(ByVal CodInstalacion As Integer, ByVal Password As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("DevolverMonitores", New Object() {CodInstalacion, Password})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub DevolverMonitoresAsync(ByVal CodInstalacion As Integer, ByVal Password As String)
            Me.DevolverMonitoresAsync(CodInstalacion, Password, Nothing)
        End Sub
        
        ''' <summary>
        ''' When several calls may overlap, pass a distinct userState for each. It is the value
        ''' CancelAsync matches and the value returned in the event.
        ''' </summary>
        Public Overloads Sub DevolverMonitoresAsync(ByVal CodInstalacion As Integer, ByVal Password As String, ByVal userState As Object)
            If (Me.DevolverMonitoresOperationCompleted Is Nothing) Then
                Me.DevolverMonitoresOperationCompleted = AddressOf Me.OnDevolverMonitoresOperationCompleted
            End If
            Me.InvokeAsync("DevolverMonitores", New Object() {CodInstalacion, Password}, Me.DevolverMonitoresOperationCompleted, userState)
        End Sub
        
        Private Sub OnDevolverMonitoresOperationCompleted(ByVal arg As Object)
            If (Not (Me.DevolverMonitoresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DevolverMonitoresCompleted(Me, New DevolverMonitoresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Contraseña and Password as separate String parameters in that order. Because both
        ''' are String, swapping them in the array would still compile but would put each value in
        ''' the other's element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevolverUsuario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DevolverUsuario(ByVal Nombre As String, ByVal Contraseña As String, ByVal CodInstalacion As Integer, ByVal Password As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("DevolverUsuario", New Object() {Nombre, Contraseña, CodInstalacion, Password})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub DevolverUsuarioAsync(ByVal Nombre As String, ByVal Contraseña As String, ByVal CodInstalacion As Integer, ByVal Password As String)
            Me.DevolverUsuarioAsync(Nombre, Contraseña, CodInstalacion, Password, Nothing)
        End Sub
        
        Public Overloads Sub DevolverUsuarioAsync(ByVal Nombre As String, ByVal Contraseña As String, ByVal CodInstalacion As Integer, ByVal Password As String, ByVal userState As Object)
            If (Me.DevolverUsuarioOperationCompleted Is Nothing) Then
                Me.DevolverUsuarioOperationCompleted = AddressOf Me.OnDevolverUsuarioOperationCompleted
            End If
            ' The argument array mirrors the blocking call's four values in the same order.
            Me.InvokeAsync("DevolverUsuario", New Object() {Nombre, Contraseña, CodInstalacion, Password}, Me.DevolverUsuarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnDevolverUsuarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.DevolverUsuarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DevolverUsuarioCompleted(Me, New DevolverUsuarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Keyed by CodUsuario instead of an installation code, and returns the first result cast
        ''' to DataTable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevolverGrupo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DevolverGrupo(ByVal CodUsuario As Integer, ByVal Password As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("DevolverGrupo", New Object() {CodUsuario, Password})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub DevolverGrupoAsync(ByVal CodUsuario As Integer, ByVal Password As String)
            Me.DevolverGrupoAsync(CodUsuario, Password, Nothing)
        End Sub
        
        Public Overloads Sub DevolverGrupoAsync(ByVal CodUsuario As Integer, ByVal Password As String, ByVal userState As Object)
            If (Me.DevolverGrupoOperationCompleted Is Nothing) Then
                Me.DevolverGrupoOperationCompleted = AddressOf Me.OnDevolverGrupoOperationCompleted
            End If
            Me.InvokeAsync("DevolverGrupo", New Object() {CodUsuario, Password}, Me.DevolverGrupoOperationCompleted, userState)
        End Sub
        
        Private Sub OnDevolverGrupoOperationCompleted(ByVal arg As Object)
            If (Not (Me.DevolverGrupoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DevolverGrupoCompleted(Me, New DevolverGrupoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The string passed to Invoke must equal this method's name, because the base class reads
        ''' the SOAP action and element names from the method that carries that name. A mismatched
        ''' string fails at run time, not at compile time.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevolverTrabajadores", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DevolverTrabajadores(ByVal CodInstalacion As Integer, ByVal Password As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("DevolverTrabajadores", New Object() {CodInstalacion, Password})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub DevolverTrabajadoresAsync(ByVal CodInstalacion As Integer, ByVal Password As String)
            Me.DevolverTrabajadoresAsync(CodInstalacion, Password, Nothing)
        End Sub
        
        Public Overloads Sub DevolverTrabajadoresAsync(ByVal CodInstalacion As Integer, ByVal Password As String, ByVal userState As Object)
            If (Me.DevolverTrabajadoresOperationCompleted Is Nothing) Then
                Me.DevolverTrabajadoresOperationCompleted = AddressOf Me.OnDevolverTrabajadoresOperationCompleted
            End If
            Me.InvokeAsync("DevolverTrabajadores", New Object() {CodInstalacion, Password}, Me.DevolverTrabajadoresOperationCompleted, userState)
        End Sub
        
        Private Sub OnDevolverTrabajadoresOperationCompleted(ByVal arg As Object)
            If (Not (Me.DevolverTrabajadoresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DevolverTrabajadoresCompleted(Me, New DevolverTrabajadoresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Consulta unchanged beside Password. The columns of the returned DataTable depend
        ''' on what the server does with it, so callers cannot rely on a fixed shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevolverTabla", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DevolverTabla(ByVal Consulta As String, ByVal Password As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("DevolverTabla", New Object() {Consulta, Password})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub DevolverTablaAsync(ByVal Consulta As String, ByVal Password As String)
            Me.DevolverTablaAsync(Consulta, Password, Nothing)
        End Sub
        
        Public Overloads Sub DevolverTablaAsync(ByVal Consulta As String, ByVal Password As String, ByVal userState As Object)
            If (Me.DevolverTablaOperationCompleted Is Nothing) Then
                Me.DevolverTablaOperationCompleted = AddressOf Me.OnDevolverTablaOperationCompleted
            End If
            Me.InvokeAsync("DevolverTabla", New Object() {Consulta, Password}, Me.DevolverTablaOperationCompleted, userState)
        End Sub
        
        Private Sub OnDevolverTablaOperationCompleted(ByVal arg As Object)
            If (Not (Me.DevolverTablaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DevolverTablaCompleted(Me, New DevolverTablaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The five gn flags are Booleans sent in fixed positions ahead of CodInstalacion. Since
        ''' they share a type, passing them in another order compiles but sends each flag in the
        ''' wrong element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevolverUsos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DevolverUsos(ByVal gnGRUPOTEC As Boolean, ByVal gnGRUPOSALA As Boolean, ByVal gnGRUPOAGUA As Boolean, ByVal gnGRUPOACTDIR As Boolean, ByVal gnGRUPOLUDOTECA As Boolean, ByVal CodInstalacion As Integer, ByVal Password As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("DevolverUsos", New Object() {gnGRUPOTEC, gnGRUPOSALA, gnGRUPOAGUA, gnGRUPOACTDIR, gnGRUPOLUDOTECA, CodInstalacion, Password})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub DevolverUsosAsync(ByVal gnGRUPOTEC As Boolean, ByVal gnGRUPOSALA As Boolean, ByVal gnGRUPOAGUA As Boolean, ByVal gnGRUPOACTDIR As Boolean, ByVal gnGRUPOLUDOTECA As Boolean, ByVal CodInstalacion As Integer, ByVal Password As String)
            Me.DevolverUsosAsync(gnGRUPOTEC, gnGRUPOSALA, gnGRUPOAGUA, gnGRUPOACTDIR, gnGRUPOLUDOTECA, CodInstalacion, Password, Nothing)
        End Sub
        
        Public Overloads Sub DevolverUsosAsync(ByVal gnGRUPOTEC As Boolean, ByVal gnGRUPOSALA As Boolean, ByVal gnGRUPOAGUA As Boolean, ByVal gnGRUPOACTDIR As Boolean, ByVal gnGRUPOLUDOTECA As Boolean, ByVal CodInstalacion As Integer, ByVal Password As String, ByVal userState As Object)
            If (Me.DevolverUsosOperationCompleted Is Nothing) Then
                Me.DevolverUsosOperationCompleted = AddressOf Me.OnDevolverUsosOperationCompleted
            End If
            ' The Async path sends the same seven values in the same positions as the blocking
            ' DevolverUsos.
            Me.InvokeAsync("DevolverUsos", New Object() {gnGRUPOTEC, gnGRUPOSALA, gnGRUPOAGUA, gnGRUPOACTDIR, gnGRUPOLUDOTECA, CodInstalacion, Password}, Me.DevolverUsosOperationCompleted, userState)
        End Sub
        
        Private Sub OnDevolverUsosOperationCompleted(ByVal arg As Object)
            If (Not (Me.DevolverUsosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DevolverUsosCompleted(Me, New DevolverUsosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has no return value, so Invoke's result array is ignored and success means only that no
        ''' exception was thrown. Fecha travels as a String in whatever format the caller builds,
        ''' while FechaIntro is a Date, which the XML serializer writes as an xs:dateTime value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertarNuevaLineaUsos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InsertarNuevaLineaUsos(ByVal Fecha As String, ByVal IdActiv As Integer, ByVal CodInstalacion As Integer, ByVal Asistencia As Integer, ByVal IdMonitor As Integer, ByVal Codusuario As Integer, ByVal FechaIntro As Date, ByVal Password As String)
            Me.Invoke("InsertarNuevaLineaUsos", New Object() {Fecha, IdActiv, CodInstalacion, Asistencia, IdMonitor, Codusuario, FechaIntro, Password})
        End Sub
        
        Public Overloads Sub InsertarNuevaLineaUsosAsync(ByVal Fecha As String, ByVal IdActiv As Integer, ByVal CodInstalacion As Integer, ByVal Asistencia As Integer, ByVal IdMonitor As Integer, ByVal Codusuario As Integer, ByVal FechaIntro As Date, ByVal Password As String)
            Me.InsertarNuevaLineaUsosAsync(Fecha, IdActiv, CodInstalacion, Asistencia, IdMonitor, Codusuario, FechaIntro, Password, Nothing)
        End Sub
        
        Public Overloads Sub InsertarNuevaLineaUsosAsync(ByVal Fecha As String, ByVal IdActiv As Integer, ByVal CodInstalacion As Integer, ByVal Asistencia As Integer, ByVal IdMonitor As Integer, ByVal Codusuario As Integer, ByVal FechaIntro As Date, ByVal Password As String, ByVal userState As Object)
            If (Me.InsertarNuevaLineaUsosOperationCompleted Is Nothing) Then
                Me.InsertarNuevaLineaUsosOperationCompleted = AddressOf Me.OnInsertarNuevaLineaUsosOperationCompleted
            End If
            Me.InvokeAsync("InsertarNuevaLineaUsos", New Object() {Fecha, IdActiv, CodInstalacion, Asistencia, IdMonitor, Codusuario, FechaIntro, Password}, Me.InsertarNuevaLineaUsosOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertarNuevaLineaUsosOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertarNuevaLineaUsosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' There is no result to carry, so plain AsyncCompletedEventArgs is raised with
                ' only the error, the cancel flag and the user state.
                RaiseEvent InsertarNuevaLineaUsosCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IdActiv is a Long here, while InsertarNuevaLineaUsos declares it Integer; the declared
        ''' type controls how the value is written in the request. The order here is CodInstalacion,
        ''' IdActiv, Fecha, which differs from ActualizarAsistencia's CodInstalacion, Fecha,
        ''' IdActiv.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EliminarLineaUsos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub EliminarLineaUsos(ByVal CodInstalacion As Integer, ByVal IdActiv As Long, ByVal Fecha As String, ByVal Password As String)
            Me.Invoke("EliminarLineaUsos", New Object() {CodInstalacion, IdActiv, Fecha, Password})
        End Sub
        
        Public Overloads Sub EliminarLineaUsosAsync(ByVal CodInstalacion As Integer, ByVal IdActiv As Long, ByVal Fecha As String, ByVal Password As String)
            Me.EliminarLineaUsosAsync(CodInstalacion, IdActiv, Fecha, Password, Nothing)
        End Sub
        
        Public Overloads Sub EliminarLineaUsosAsync(ByVal CodInstalacion As Integer, ByVal IdActiv As Long, ByVal Fecha As String, ByVal Password As String, ByVal userState As Object)
            If (Me.EliminarLineaUsosOperationCompleted Is Nothing) Then
                Me.EliminarLineaUsosOperationCompleted = AddressOf Me.OnEliminarLineaUsosOperationCompleted
            End If
            Me.InvokeAsync("EliminarLineaUsos", New Object() {CodInstalacion, IdActiv, Fecha, Password}, Me.EliminarLineaUsosOperationCompleted, userState)
        End Sub
        
        Private Sub OnEliminarLineaUsosOperationCompleted(ByVal arg As Object)
            If (Not (Me.EliminarLineaUsosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other void operations, a failed delete is visible to handlers only
                ' through Error on these args.
                RaiseEvent EliminarLineaUsosCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the first result cast to String. A Nothing result comes back as Nothing, so
        ''' callers should test for it before using the name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerNombreUsuario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerNombreUsuario(ByVal CodUsuario As Integer, ByVal Password As String) As String
            Dim results() As Object = Me.Invoke("ObtenerNombreUsuario", New Object() {CodUsuario, Password})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ObtenerNombreUsuarioAsync(ByVal CodUsuario As Integer, ByVal Password As String)
            Me.ObtenerNombreUsuarioAsync(CodUsuario, Password, Nothing)
        End Sub
        
        Public Overloads Sub ObtenerNombreUsuarioAsync(ByVal CodUsuario As Integer, ByVal Password As String, ByVal userState As Object)
            If (Me.ObtenerNombreUsuarioOperationCompleted Is Nothing) Then
                Me.ObtenerNombreUsuarioOperationCompleted = AddressOf Me.OnObtenerNombreUsuarioOperationCompleted
            End If
            ' Uses the same CodUsuario-then-Password order as the blocking call.
            Me.InvokeAsync("ObtenerNombreUsuario", New Object() {CodUsuario, Password}, Me.ObtenerNombreUsuarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtenerNombreUsuarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerNombreUsuarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerNombreUsuarioCompleted(Me, New ObtenerNombreUsuarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Password comes before Asistencia here, unlike most calls, where Password is last. The
        ''' array below follows the signature, so changing only one of the two would send values in
        ''' the wrong elements. The server's reply is returned as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActualizarAsistencia", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActualizarAsistencia(ByVal CodInstalacion As Integer, ByVal Fecha As String, ByVal IdActiv As Long, ByVal Password As String, ByVal Asistencia As Long) As String
            Dim results() As Object = Me.Invoke("ActualizarAsistencia", New Object() {CodInstalacion, Fecha, IdActiv, Password, Asistencia})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ActualizarAsistenciaAsync(ByVal CodInstalacion As Integer, ByVal Fecha As String, ByVal IdActiv As Long, ByVal Password As String, ByVal Asistencia As Long)
            Me.ActualizarAsistenciaAsync(CodInstalacion, Fecha, IdActiv, Password, Asistencia, Nothing)
        End Sub
        
        Public Overloads Sub ActualizarAsistenciaAsync(ByVal CodInstalacion As Integer, ByVal Fecha As String, ByVal IdActiv As Long, ByVal Password As String, ByVal Asistencia As Long, ByVal userState As Object)
            If (Me.ActualizarAsistenciaOperationCompleted Is Nothing) Then
                Me.ActualizarAsistenciaOperationCompleted = AddressOf Me.OnActualizarAsistenciaOperationCompleted
            End If
            ' The userState passed here comes back unchanged in
            ' ActualizarAsistenciaCompletedEventArgs, so a handler can match the reply to its
            ' request.
            Me.InvokeAsync("ActualizarAsistencia", New Object() {CodInstalacion, Fecha, IdActiv, Password, Asistencia}, Me.ActualizarAsistenciaOperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizarAsistenciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizarAsistenciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActualizarAsistenciaCompleted(Me, New ActualizarAsistenciaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A void call with seven arguments: Asistencia and IdActiv are Long while IdMonitor and
        ''' CodUsuario are Integer, and Password again comes before Asistencia.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertarAsistencia", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InsertarAsistencia(ByVal CodInstalacion As Integer, ByVal Fecha As String, ByVal IdActiv As Long, ByVal IdMonitor As Integer, ByVal CodUsuario As Integer, ByVal Password As String, ByVal Asistencia As Long)
            Me.Invoke("InsertarAsistencia", New Object() {CodInstalacion, Fecha, IdActiv, IdMonitor, CodUsuario, Password, Asistencia})
        End Sub
        
        Public Overloads Sub InsertarAsistenciaAsync(ByVal CodInstalacion As Integer, ByVal Fecha As String, ByVal IdActiv As Long, ByVal IdMonitor As Integer, ByVal CodUsuario As Integer, ByVal Password As String, ByVal Asistencia As Long)
            Me.InsertarAsistenciaAsync(CodInstalacion, Fecha, IdActiv, IdMonitor, CodUsuario, Password, Asistencia, Nothing)
        End Sub
        
        Public Overloads Sub InsertarAsistenciaAsync(ByVal CodInstalacion As Integer, ByVal Fecha As String, ByVal IdActiv As Long, ByVal IdMonitor As Integer, ByVal CodUsuario As Integer, ByVal Password As String, ByVal Asistencia As Long, ByVal userState As Object)
            If (Me.InsertarAsistenciaOperationCompleted Is Nothing) Then
                Me.InsertarAsistenciaOperationCompleted = AddressOf Me.OnInsertarAsistenciaOperationCompleted
            End If
            Me.InvokeAsync("InsertarAsistencia", New Object() {CodInstalacion, Fecha, IdActiv, IdMonitor, CodUsuario, Password, Asistencia}, Me.InsertarAsistenciaOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertarAsistenciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertarAsistenciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event reports only completion, error or cancellation; no value comes back
                ' from the server.
                RaiseEvent InsertarAsistenciaCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes straight to the base, which cancels the pending call started with this userState.
        ''' Because it is declared Shadows, it is reached only through a WebService1-typed
        ''' reference.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty address means no endpoint is set yet, so the method returns
            ' False before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw, so callers get a
            ' UriFormatException instead of False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
