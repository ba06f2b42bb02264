Imports System.Drawing.Imaging
Imports System.IO
''' <summary>
''' An helper class to convert images from and to base64 strings
''' </summary>
Public Class clsImageHelper

#Region "Public Methods Summary"
    '''Converts an image to base64 string
    ''' <summary>
    ''' Converts the given image to base64 string
    ''' </summary>
    ''' <param name="image">Image to convert to base64 string</param>
    ''' <param name="imageFormat">The image format that will be used when converting to base64 string (Possible types are gif, jpeg, png, bmp...)</param>
    ''' <returns>The image in base64 string format</returns>
#End Region

    ''' <summary>
    ''' Declared without As, so the Base64 string is returned as Object. The bytes encoded are those
    ''' that image.Save writes in imageFormat.
    ''' </summary>
    Public Shared Function ImageToBase64String(ByVal image As Image, ByVal imageFormat As ImageFormat)
        Using MS As New MemoryStream
            image.Save(MS, imageFormat)
            Dim B64 As String = Convert.ToBase64String(MS.ToArray)
            MS.Close()
            Return B64
        End Using
    End Function

#Region "Public Methods Summary"
    '''Converts base64 string to image
    ''' <summary>
    ''' Converts a valid base64 string to image
    ''' </summary>
    ''' <param name="base64">The base64 string that represents an image</param>
    ''' <returns>An image convert from base64 string</returns>
#End Region

    ''' <summary>
    ''' Declared without As, so the result is returned as Object. FromBase64String throws
    ''' FormatException on invalid Base64, and Image.FromStream throws ArgumentException when the
    ''' bytes are not an image.
    ''' </summary>
    Public Shared Function ImageFromBase64String(ByVal base64 As String)
        'The stream must stay open for the lifetime of the image
        Dim MS As New MemoryStream(Convert.FromBase64String(base64))
        Dim Img As Image = Image.FromStream(MS)
        Return Img
    End Function
End Class
