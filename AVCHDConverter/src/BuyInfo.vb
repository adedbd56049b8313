Namespace Global.AppInfo
    ''' <summary>
    ''' The purchase page, opened through the browser the program starts for web pages.
    ''' </summary>
    Public Class BuyInfo
        ''' <summary>
        ''' isRegnow picks the reseller's shop; this copy has no shop of either kind, so both lead
        ''' to the product page.
        ''' </summary>
        Public Shared Function getBuyNowUrl(ByVal isRegnow As Boolean) As String
            Return ReleaseInfo.ProductPage
        End Function

        ''' <summary>The flag is not used here: the page always opens in Iexplore.exe.</summary>
        Public Shared Sub OpenURL(ByVal url As String, ByVal flag As Boolean)
            Process.Start("Iexplore.exe", url)
        End Sub
    End Class
End Namespace
