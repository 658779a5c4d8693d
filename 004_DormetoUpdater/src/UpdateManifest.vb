' Maps the update manifest JSON, whose fields use snake_case names, onto a package description:
' version, release time, minimum runtime, zip digest and size, and the setup reinstall flag and
' URL. It also holds a list of files, each with a relative path, SHA-256 and size.
Imports System.Text.Json.Serialization

Public Class UpdateManifest
    <JsonPropertyName("version")> Public Property Version As String
    <JsonPropertyName("released")> Public Property Released As DateTime
    <JsonPropertyName("min_runtime")> Public Property MinRuntime As String
    <JsonPropertyName("zip_sha256")> Public Property ZipSha256 As String
    <JsonPropertyName("zip_size")> Public Property ZipSize As Long
    <JsonPropertyName("requires_setup_reinstall")> Public Property RequiresSetupReinstall As Boolean
    <JsonPropertyName("setup_url")> Public Property SetupUrl As String
    ''' <summary>
    ''' Starts as an empty list, so a manifest without a "files" key still yields a non-null
    ''' collection.
    ''' </summary>
    <JsonPropertyName("files")> Public Property Files As New List(Of ManifestFile)()
End Class

Public Class ManifestFile
    <JsonPropertyName("path")> Public Property Path As String
    <JsonPropertyName("sha256")> Public Property Sha256 As String
    <JsonPropertyName("size")> Public Property Size As Long
End Class
