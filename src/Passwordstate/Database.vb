Imports System.Web.Hosting

Namespace Passwordstate
    ' The application's data: a DataSet's XML with its schema in App_Data, read on each call
    ' so that a changed file is seen.
    Friend Module Database
        Private ReadOnly Property FileName As String
            Get
                Return HostingEnvironment.MapPath("~/App_Data/Passwordstate.xml")
            End Get
        End Property

        Friend Function Load() As DataSet
            Dim data As New DataSet
            data.ReadXml(FileName, XmlReadMode.ReadSchema)
            Return data
        End Function

        Friend Sub Save(ByVal data As DataSet)
            data.WriteXml(FileName, XmlWriteMode.WriteSchema)
        End Sub
    End Module
End Namespace
