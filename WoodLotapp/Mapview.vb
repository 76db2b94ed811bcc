''' <summary>
''' Builds an HTML page that immediately posts a hidden form to an external map service and shows it
''' in WebBrowser1, so the service returns a map of the extent and polygons that MapEdit prepared.
''' </summary>
Public Class Mapview

    Private Sub Mapview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim map As New System.Text.StringBuilder
        Dim projection As String = Form1.cmbProjection.Text.Trim.Substring(40, 5)

        map.Append("    <!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">")
        map.Append("<html>   <head>    <title>Government of British Columbia</title>     <meta http-equiv=Content-Type content=""text/html; charset=iso-8859-1"">")
        map.Append("<style type=""text/css"">      body {font-family: Verdana} td.result {font-family: Verdana; font-size:8.0pt; text-align: center;} </style>")
        ' openLocation submits the form through document.all when that exists and through
        ' document.forms otherwise; the body's onload calls it, so no click is needed.
        map.Append("<script language=javascript>  isIE=document.all;  function openLocation() {if (isIE) {document.all.mapviewRedirectForm.submit(); } else {")
        map.Append("document.forms[""mapviewRedirectForm""].submit();  }  }  </script> </head>")
        map.Append("<body text=#000000 bgColor=#ffffff leftMargin=0 topMargin=0 onload=""javascript:openLocation();"" marginheight=""0"" marginwidth=""0"">")
        map.Append("<center>  <h1>View Map Image</h1>   <table width=""100%"" border=0 cellPadding=0 cellSpacing=0> <tbody>  <tr>  <td valign='top' class=""result"">Please wait while the Map Image you requested is being generated...</td>")
        map.Append("</tr>   </tbody>  </table>  </center>")
        map.Append("<form name=""mapviewRedirectForm"" action=""https://webmaps.gov.bc.ca/imfs/ext/bcgov/mapvunix/imfMapvunix.jsp?"" method=""post"" target=""_top"">")
        map.Append("<input type=""hidden"" name=""site"" value=""mofr_mapview_d"" />")
        map.Append("<input type=""hidden"" name=""theme"" value=""ten"" />")
        ' The bounding-box string from MapEdit goes into a double-quoted attribute without
        ' escaping.
        map.Append("<input type=""hidden"" name=""extent"" value=""" & MainMenu.mapdata_BB & """ />")
        map.Append("<input type=""hidden"" name=""acetateFeature"" ")
        ' The feature collection sits in a single-quoted attribute closed by the later "' />"
        ' append, so the GML must contain no single quote or the value ends early.
        map.Append("value='<?xml version=""1.0"" encoding=""ISO-8859-1""?><FeatureCollection xmlns:gml=""http://www.opengis.net/gml/"">")
        map.Append(MainMenu.mapdata_GML)
        map.Append("</FeatureCollection>")
        map.Append("  ' />")
        map.Append("</form> ")
        map.Append("</body>")
        map.Append("</html>")

        ' Setting DocumentText loads the page, whose onload then starts the redirect.
        WebBrowser1.DocumentText = map.ToString
    End Sub
End Class
