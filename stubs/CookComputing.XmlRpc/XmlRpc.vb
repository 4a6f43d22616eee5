' Remplaçant de la bibliothèque XML-RPC.NET (CookComputing.XmlRpc), qu'aucun dépôt de paquets ne
' fournit ici. Seuls les membres qu'appelle xmlWord.vb y sont : le proxy envoie pour de vrai un
' methodCall en POST à son Url et lit le methodResponse (une faute lève une exception).

Namespace CookComputing.XmlRpc

    ''' <summary>
    ''' The library's IXmlRpcProxy also has timeout, credentials, headers and other members; this
    ''' stub only offers Url.
    ''' </summary>
    Public Interface IXmlRpcProxy
        Property Url As String
    End Interface

    <AttributeUsage(AttributeTargets.Method)> _
    Public Class XmlRpcMethodAttribute
        Inherits Attribute
        Public ReadOnly Method As String
        Public Sub New(ByVal method As String)
            Me.Method = method
        End Sub
    End Class

    Public Class XmlRpcStruct
        Inherits Hashtable
    End Class

    Public Class XmlRpcProxyGen
        Public Shared Function Create(ByVal type As Type) As Object
            Return New ProxyXmlRpc(type).GetTransparentProxy()
        End Function
    End Class

    Friend Class ProxyXmlRpc
        Inherits RealProxy

        Private url As String

        Public Sub New(ByVal type As Type)
            MyBase.New(type)
        End Sub

        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim appel As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim methode As MethodInfo = CType(appel.MethodBase, MethodInfo)
            Dim resultat As Object = Nothing
            Try
                If methode.Name = "set_Url" Then
                    url = CStr(appel.Args(0))
                ElseIf methode.Name = "get_Url" Then
                    resultat = url
                Else
                    Dim nom As String = methode.GetCustomAttribute(Of XmlRpcMethodAttribute)().Method
                    resultat = envoyer(nom, appel.Args, methode.ReturnType)
                End If
            Catch ex As Exception
                Return New ReturnMessage(ex, appel)
            End Try
            Return New ReturnMessage(resultat, Nothing, 0, appel.LogicalCallContext, appel)
        End Function

        Private Function envoyer(ByVal nom As String, ByVal args As Object(), ByVal typeRetour As Type) As Object
            Dim params As New XElement("params")
            For Each arg As Object In args
                params.Add(New XElement("param", ecrire(arg)))
            Next
            Dim corps As Byte() = Text.Encoding.UTF8.GetBytes(New XDocument(New XElement("methodCall", New XElement("methodName", nom), params)).ToString())

            Dim requete As Net.HttpWebRequest = CType(Net.WebRequest.Create(url), Net.HttpWebRequest)
            requete.Method = "POST"
            requete.ContentType = "text/xml"
            requete.ServicePoint.Expect100Continue = False
            Using flux As IO.Stream = requete.GetRequestStream()
                flux.Write(corps, 0, corps.Length)
            End Using
            Dim reponse As XDocument
            Using rep As Net.WebResponse = requete.GetResponse()
                reponse = XDocument.Load(rep.GetResponseStream())
            End Using

            Dim faute As XElement = reponse.Root.Element("fault")
            If faute IsNot Nothing Then
                Dim detail As XmlRpcStruct = lire(faute.Element("value"), GetType(Object))
                ' Unlike the library, which throws XmlRpcFaultException carrying both FaultCode
                ' and FaultString, this stub throws a plain Exception with only the fault string.
                ' Code that catches XmlRpcFaultException will not catch it here.
                Throw New Exception(CStr(detail("faultString")))
            End If
            Return lire(reponse.Root.Element("params").Element("param").Element("value"), typeRetour)
        End Function

        Private Function ecrire(ByVal valeur As Object) As XElement
            Dim noeud As XElement
            If TypeOf valeur Is Boolean Then
                noeud = New XElement("boolean", If(CBool(valeur), "1", "0"))
            ElseIf TypeOf valeur Is Integer OrElse TypeOf valeur Is Short OrElse TypeOf valeur Is Byte Then
                noeud = New XElement("int", valeur)
            ElseIf TypeOf valeur Is Double OrElse TypeOf valeur Is Single OrElse TypeOf valeur Is Decimal Then
                noeud = New XElement("double", Convert.ToDouble(valeur).ToString(Globalization.CultureInfo.InvariantCulture))
            ElseIf TypeOf valeur Is Date Then
                noeud = New XElement("dateTime.iso8601", CDate(valeur).ToString("yyyyMMdd\THH\:mm\:ss"))
            ElseIf TypeOf valeur Is Byte() Then
                noeud = New XElement("base64", Convert.ToBase64String(CType(valeur, Byte())))
            ElseIf TypeOf valeur Is IDictionary Then
                noeud = New XElement("struct")
                For Each membre As DictionaryEntry In CType(valeur, IDictionary)
                    noeud.Add(New XElement("member", New XElement("name", membre.Key), ecrire(membre.Value)))
                Next
            ElseIf TypeOf valeur Is Array Then
                Dim donnees As New XElement("data")
                For Each element As Object In CType(valeur, Array)
                    donnees.Add(ecrire(element))
                Next
                noeud = New XElement("array", donnees)
            Else
                noeud = New XElement("string", CStr(valeur))
            End If
            Return New XElement("value", noeud)
        End Function

        Private Function lire(ByVal valeur As XElement, ByVal type As Type) As Object
            Dim noeud As XElement = valeur.Elements().FirstOrDefault()
            Dim resultat As Object
            If noeud Is Nothing Then
                resultat = valeur.Value
            Else
                Select Case noeud.Name.LocalName
                    Case "int", "i4"
                        resultat = Integer.Parse(noeud.Value.Trim())
                    Case "boolean"
                        resultat = noeud.Value.Trim() = "1"
                    Case "double"
                        resultat = Double.Parse(noeud.Value.Trim(), Globalization.CultureInfo.InvariantCulture)
                    Case "dateTime.iso8601"
                        resultat = Date.ParseExact(noeud.Value.Trim().TrimEnd("Z"c).Replace("-", ""), "yyyyMMdd\THH\:mm\:ss", Globalization.CultureInfo.InvariantCulture)
                    Case "base64"
                        resultat = Convert.FromBase64String(noeud.Value)
                    Case "array"
                        Dim typeElement As Type = If(type.IsArray, type.GetElementType(), GetType(Object))
                        Dim valeurs As XElement() = noeud.Element("data").Elements("value").ToArray()
                        Dim tableau As Array = Array.CreateInstance(typeElement, valeurs.Length)
                        For i As Integer = 0 To valeurs.Length - 1
                            tableau.SetValue(lire(valeurs(i), typeElement), i)
                        Next
                        Return tableau
                    Case "struct"
                        If type Is GetType(Object) OrElse type Is GetType(XmlRpcStruct) Then
                            Dim struct As New XmlRpcStruct()
                            For Each membre As XElement In noeud.Elements("member")
                                struct(membre.Element("name").Value) = lire(membre.Element("value"), GetType(Object))
                            Next
                            Return struct
                        End If
                        ' Typée ValueType, la structure n'est pas recopiée à chaque passage en argument.
                        Dim champs As ValueType = Activator.CreateInstance(type)
                        For Each membre As XElement In noeud.Elements("member")
                            Dim champ As FieldInfo = type.GetField(membre.Element("name").Value)
                            If champ IsNot Nothing Then
                                champ.SetValue(champs, lire(membre.Element("value"), champ.FieldType))
                            End If
                        Next
                        Return champs
                    Case Else
                        resultat = noeud.Value
                End Select
            End If
            If type Is GetType(Object) OrElse type.IsInstanceOfType(resultat) Then
                Return resultat
            End If
            Return Convert.ChangeType(resultat, type, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
