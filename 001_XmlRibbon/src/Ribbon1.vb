''' <summary>
''' The workbook's ribbon, defined by the markup in Ribbon1.xml. Office reads the markup through
''' GetCustomUI and then calls the markup's onLoad callback, Ribbon_Load.
''' </summary>
<Runtime.InteropServices.ComVisible(True)>
Public Class Ribbon1
    Implements Microsoft.Office.Core.IRibbonExtensibility

    Private ribbon As Microsoft.Office.Core.IRibbonUI

    Public Function GetCustomUI(ByVal ribbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI
        Using reader As New IO.StreamReader(GetType(Ribbon1).Assembly.GetManifestResourceStream("XmlRibbon.Ribbon1.xml"))
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>Kept so that the ribbon can be refreshed later.</summary>
    Public Sub Ribbon_Load(ByVal ribbonUI As Microsoft.Office.Core.IRibbonUI)
        Me.ribbon = ribbonUI
    End Sub
End Class
