' Sets up the main form: the constructor builds its controls, Dispose frees the component
' container before the base form, and the fields hold enable flags and filter name strings.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If (Not (components) Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' This runs in Finally so the base form is still disposed even if freeing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "Klassen private Variablen"
    Public picMain_enable As Boolean = False
    Private listParts_enable As Boolean = True
    Public formEnable As Object = True
#End Region

#Region "Konstanten"
    ''' <summary>
    ''' Each filter string equals the name after its STR_FILTER_ prefix.
    ''' </summary>
    Private STR_FILTER_None As String = "None"
    Private STR_FILTER_Linear As String = "Linear"
    Private STR_FILTER_Point As String = "Point"
    Private STR_FILTER_Anisotropic As String = "Anisotropic"
    Private STR_FILTER_PyramidalQuad As String = "PyramidalQuad"
    Private STR_FILTER_GaussianQuad As String = "GaussianQuad"
#End Region
End Class
