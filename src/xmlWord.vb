' Wraps a blog's XML-RPC endpoint, using the WordPress wp.* and metaWeblog.* methods, through a
' proxy that XML-RPC.NET generates from the IWP interface. Each function builds a fresh proxy,
' points it at accueil.adress, puts the shared address, login and password from accueil into an
' argument array, and sends one call. Results come back as the category, Post and Comment
' structures. Errors are caught per call: most functions show a message box and return False in
' place of the result. Callers therefore get either the result or False and must tell the two
' apart.
Imports CookComputing.XmlRpc

Public Class xmlWord


    ''' <summary>
    ''' Inheriting IXmlRpcProxy gives the generated proxy its Url property, which every function
    ''' below sets before making its call.
    ''' </summary>
    Public Interface IWP
        Inherits IXmlRpcProxy
        <XmlRpcMethodAttribute("wp.getCategories")> _
        Function getCategories(ByVal args As String()) As category()

        <XmlRpcMethodAttribute("wp.newCategory")> _
        Function newCategory(ByVal args As Object()) As Object

        <XmlRpcMethodAttribute("wp.deleteCategory")> _
        Function deleteCategory(ByVal args As Object()) As Object

        <XmlRpcMethodAttribute("metaWeblog.newPost")> _
        Function newPost(ByVal args As Object()) As Object

        <XmlRpcMethodAttribute("metaWeblog.editPost")> _
        Function editPost(ByVal args As Object()) As Boolean

        <XmlRpcMethodAttribute("metaWeblog.deletePost")> _
        Function deletePost(ByVal args As String()) As Boolean

        <XmlRpcMethodAttribute("metaWeblog.getRecentPosts")> _
        Function getPosts(ByVal args As String()) As Post()

        <XmlRpcMethodAttribute("wp.getOptions")> _
        Function getOptions(ByVal args As String()) As Object

        <XmlRpcMethodAttribute("wp.newComment")> _
        Function newComment(ByVal args As Object()) As Object

        <XmlRpcMethodAttribute("wp.deleteComment")> _
        Function deleteComment(ByVal args As String()) As Object

        <XmlRpcMethodAttribute("wp.editComment")> _
        Function editComment(ByVal args As Object()) As Object

        <XmlRpcMethodAttribute("wp.getComments")> _
        Function getComments(ByVal args As Object()) As Comment()


    End Interface


    ''' <summary>
    ''' Every field is Object, so the deserializer can store whatever XML-RPC type the server sends
    ''' for that member name.
    ''' </summary>
    Public Structure category
        Public categoryId As Object
        Public parentId As Object
        Public description As Object
        Public categoryName As Object
        Public htmlUrl As Object
        Public rssUrl As Object
    End Structure

    Public Structure Post
        Public postid As Object
        Public dateCreated As Object
        Public title As Object
        Public description As Object
        Public categories As Object
        Public mt_allow_comments As Object
        Public mt_allow_pings As Object
        Public wp_author_display_name As Object
    End Structure

    Public Structure Comment
        Public date_created_gmt As Object
        Public comment_id As Object
        Public content As Object
        Public post_id As Object
        Public author As Object
    End Structure

    Function getCategBlog(ByVal id As Boolean)
        ' A new proxy is made on every call, so nothing is kept between calls except what is read
        ' from accueil.
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        ' New String(2) gives an upper bound of 2, which is three slots for the three values.
        Dim args As String() = New String(2) {accueil.adress, accueil.login, accueil.pass}

        Try
            Dim categs As category() = proxy.getCategories(args)
            Return categs
        Catch e As System.Exception

            MsgBox("Erreur de communication")
            ' The function has no As clause, so it returns Object: a category array on success, or
            ' the Boolean False on failure.
            Return False
        End Try

    End Function

    Function addCategBlog(ByVal name As String)
        'Connexion xmlrpc
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        'contruction de la structure
        Dim struct As New XmlRpcStruct()
        struct.Add("name", name)
        struct.Add("slug", "")
        ' A parent_id of 0 creates the category with no parent.
        struct.Add("parent_id", 0)
        struct.Add("description", "Catégorie crée par l'application de blog nomade")

        ' An upper bound of 3 gives four slots: address, login, password and the category struct.
        Dim params As Object() = New Object(3) _
        {accueil.adress, accueil.login, accueil.pass, struct}

        Try
            'envoie de la requete
            Dim idCateg As Object = proxy.newCategory(params)
            ' The value the server returns for wp.newCategory is passed back unchanged.
            Return idCateg
        Catch e As System.Exception

            MsgBox("Erreur de communication")
            Return False
        End Try
    End Function

    Function delCategBlog(ByVal id As String)
        'Connexion xmlrpc
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        Dim args As Object() = {accueil.adress, accueil.login, accueil.pass, id}
        Try
            proxy.deleteCategory(args)
            ' The server's response is ignored; False is returned only when the call throws.
            Return True
        Catch e As System.Exception

            MsgBox("Erreur de communication")
            Return False
        End Try

    End Function

    Function addPostBlog(ByVal titre As String, ByVal contenu As String, ByVal categ As String, ByVal ping As Boolean, ByVal com As Boolean)

        'Connexion xmlrpc
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        'contruction de la structure
        Dim postStruc As New XmlRpcStruct()
        postStruc.Add("title", titre)
        postStruc.Add("description", contenu)
        ' A new post is stamped with the current UTC time instead of a date from the caller.
        postStruc.Add("dateCreated", System.DateTime.UtcNow)
        ' Categories are sent as a one-element array, so a post gets exactly one category from
        ' this function.
        postStruc.Add("categories", New String() {categ})

        ' Both flags default to "closed". For example, com False and ping True sends comments
        ' "closed" and pings "open".
        Dim etatCom As String = "closed"
        If com = True Then
            etatCom = "open"
        End If


        Dim etatPing As String = "closed"
        If ping = True Then
            etatPing = "open"
        End If

        postStruc.Add("mt_allow_comments", etatCom)
        postStruc.Add("mt_allow_pings", etatPing)

        ' The fifth element, True, is the publish flag of metaWeblog.newPost.
        Dim params As Object() = New Object(4) _
        {accueil.adress, accueil.login, accueil.pass, postStruc, True}
        Try
            'envoie de la requete
            Dim idPost As Object = proxy.newPost(params)

            Return idPost 'Retourne le post ID

        Catch e As System.Exception

            MsgBox("Erreur de communication")
            Return False
        End Try
    End Function

    Function editPostBlog(ByVal id As Integer, ByVal titre As String, ByVal contenu As String, ByVal categ As String, ByVal ping As Boolean, ByVal com As Boolean, ByVal dte As Date)

        'Connexion xmlrpc
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        'contruction de la structure
        Dim postStruc As New XmlRpcStruct()
        postStruc.Add("title", titre)
        postStruc.Add("description", contenu)
        ' Unlike addPostBlog, this keeps the date the caller passes in, so editing a post does not
        ' reset its date.
        postStruc.Add("dateCreated", dte)
        postStruc.Add("categories", New String() {categ})

        Dim etatCom As String = "closed"
        If com = True Then
            etatCom = "open"
        End If


        Dim etatPing As String = "closed"
        If ping = True Then
            etatPing = "open"
        End If

        postStruc.Add("mt_allow_comments", etatCom)
        postStruc.Add("mt_allow_pings", etatPing)

        ' The first slot holds the post id rather than the address, following
        ' metaWeblog.editPost's order of postid, username, password, struct, publish.
        Dim params As Object() = New Object(4) _
        {id, accueil.login, accueil.pass, postStruc, True}
        Dim result As Boolean
        Try
            'envoie de la requete
            result = proxy.editPost(params)
            ' Both a refusal from the server and a caught exception come back as False.
            Return result

        Catch e As System.Exception

            MsgBox("Erreur de communication")
            Return False
        End Try
    End Function

    Function delPostBlog(ByVal id As String)
        'Connexion xmlrpc
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress


        ' The address fills the first slot, ahead of the id, login and password, following the
        ' parameter order of metaWeblog.deletePost.
        Dim args As String() = New String(3) {accueil.adress, id, accueil.login, accueil.pass}

        Try
            proxy.deletePost(args)
            Return True
        Catch e As System.Exception

            MsgBox("Erreur de communication")
            Return False
        End Try

    End Function

    Function getPosts()
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        ' "1024" is sent as a string and is the number of recent posts requested.
        Dim args As String() = New String(3) {accueil.adress, accueil.login, accueil.pass, "1024"}

        Try
            Dim posts As Post() = proxy.getPosts(args)
            Return posts
        Catch e As System.Exception

            MsgBox("Erreur de communication")
            Return False
        End Try
    End Function

    Function getTitleBlog()
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        Dim args As String() = New String(3) {accueil.adress, accueil.login, accueil.pass, "blog_title"}

        Try
            ' wp.getOptions returns a struct keyed by option name, and each entry is itself a
            ' struct holding the setting under "value"; that lookup is late-bound.
            Dim xmlStruct As XmlRpcStruct = CType(proxy.getOptions(args), XmlRpcStruct)
            Dim titre As String = xmlStruct("blog_title").Item("value")
            ' The fetched title is passed to fonctions.updateNomBlogFichier before it is returned.
            fonctions.updateNomBlogFichier(titre)
            Return titre
        Catch e As System.Exception
            ' No message box is shown here; any failure returns the fixed placeholder text
            ' instead.
            Return "Nom du blog"
        End Try
    End Function

    ''' <summary>
    ''' Takes the address and credentials as parameters instead of reading accueil, so it can check
    ''' values other than those stored there.
    ''' </summary>
    Function testConnexion(ByVal adress As String, ByVal login As String, ByVal pass As String)
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = adress

        Dim args As String() = New String(3) {adress, login, pass, "blog_title"}

        Try
            Dim xmlStruct As XmlRpcStruct = CType(proxy.getOptions(args), XmlRpcStruct)
            Dim titre As String = xmlStruct("blog_title").Item("value")
            Return titre
        Catch e As System.Exception
            ' Failure returns the string "False", not a Boolean, so callers compare it against the
            ' text.
            Return "False"
        End Try
    End Function

    Function addComBlog(ByVal postId As Integer, ByVal contenu As String, ByVal auteur As String)

        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        Dim contStruct As New XmlRpcStruct()
        contStruct.Add("content", contenu)
        contStruct.Add("author", auteur)

        ' The post id comes after the credentials and before the struct holding the comment's
        ' content and author.
        Dim args As Object() = New Object(4) {accueil.adress, accueil.login, accueil.pass, postId, contStruct}

        Try
            ' The reply is converted to Integer inside the Try, so a reply that cannot be
            ' converted also ends in the catch and returns False.
            Dim comId As Integer = proxy.newComment(args)
            Return comId
        Catch e As System.Exception
            MsgBox("Erreur de communication")
            Return False
        End Try
    End Function

    Function delComBlog(ByVal id As String)
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        Dim args As String() = New String(3) {accueil.adress, accueil.login, accueil.pass, id}

        Try
            proxy.deleteComment(args)
            Return True
        Catch e As System.Exception
            MsgBox("Erreur de communication")
            Return False
        End Try
    End Function

    Function editComBlog(ByVal comId As Integer, ByVal contenu As String, ByVal auteur As String, ByVal dte As Date)

        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        Dim contStruct As New XmlRpcStruct()
        ' The comment's date comes from the caller and is sent under the GMT field name.
        contStruct.Add("date_created_gmt", dte)
        contStruct.Add("content", contenu)
        contStruct.Add("author", auteur)

        Dim args As Object() = New Object(4) {accueil.adress, accueil.login, accueil.pass, comId, contStruct}

        Try
            ' As in delCategBlog, the response is discarded and only an exception gives False.
            proxy.editComment(args)
            Return True
        Catch e As System.Exception
            MsgBox("Erreur de communication")
            Return False
        End Try


    End Function

    Function getComments(ByVal postId As Integer)
        Dim proxy As IWP = XmlRpcProxyGen.Create(GetType(IWP))
        proxy.Url = accueil.adress

        Dim contStruct As New XmlRpcStruct()
        ' The filter struct limits results to one post and asks for at most 2048 comments.
        contStruct.Add("post_id", postId)
        contStruct.Add("number", 2048)

        Dim args As Object() = New Object(3) {accueil.adress, accueil.login, accueil.pass, contStruct}


        Try
            ' The server's comment structs are mapped field by field onto the Comment structure.
            Dim comm As Comment() = proxy.getComments(args)
            Return comm
        Catch e As System.Exception

            MsgBox("Erreur de communication avec l'imprimante")
            Return False
        End Try

    End Function


End Class
