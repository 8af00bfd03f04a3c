Imports System.Drawing
Imports System.Collections.Generic
Imports TelvoTra.Data

''' <summary>
''' With no access modifier this top-level interface is Friend, so it is visible only in this
''' assembly. Images are addressed by the integer ID the caller supplies.
''' </summary>
Interface IImageArchive
    ''' <summary>
    ''' Shows all images as simple images.
    ''' </summary>
    Sub ShowSimpleImages(ByVal bFlag As Boolean)

    ''' <summary>
    ''' Takes the same nID that AddImage was given.
    ''' </summary>
    Function GetSlot(ByVal nID As Integer) As Integer

    ''' <summary>
    ''' Takes the same nID that AddImage was given.
    ''' </summary>
    Function SetAccessCode(ByVal nID As Integer, ByVal nAccessCode As Integer) As Integer

    ''' <summary>
    ''' Takes the same nID that AddImage was given.
    ''' </summary>
    Function GetWidth(ByVal nID As Integer) As Integer

    ''' <summary>
    ''' Takes the same nID that AddImage was given.
    ''' </summary>
    Function GetHeight(ByVal nID As Integer) As Integer

    ''' <summary>
    ''' Add a new image to the collection. It assigns the given ID as the index of the new image.
    ''' </summary>
    Function AddImage(ByVal nID As Integer, ByVal sFile As String) As Boolean

    ''' <summary>
    ''' Adds the given image to the collection.
    ''' </summary>
    Function AddImage(ByVal nID As Integer, ByRef imgThumb As Byte()) As Integer

    ''' <summary>
    ''' Returns the image from collection from the given image ID.
    ''' </summary>
    Function GetImage(ByVal nID As Integer, ByVal sizeThumb As Size, ByVal thumbImageType As ImageTypeEnum) As Image

    ''' <summary>
    ''' Returns the image with the given ID from the collection. The image is transformed
    ''' to the given transformation (icon or image).
    ''' </summary>
    Function GetImage(ByVal nID As Integer, ByVal thumbImageType As ImageTypeEnum) As Image

    ''' <summary>
    ''' Returns the thumbnail of a stream. Thumbnail type specified by thumbImageType paramter can be 
    ''' icon or a simple image.
    ''' </summary>
    Function GetImage(ByVal nID As Integer, ByVal spFile As System.IO.Stream, _
                      ByVal sizeThumb As Size, ByVal thumbImageType As ImageTypeEnum) As Boolean

    ''' <summary>
    ''' Returns the thumbnail of a stream. Thumbnail type specified by thumbImageType paramter can be 
    ''' Icon or a simple image.
    ''' </summary>
    Function GetImage(ByVal nID As Integer, ByVal spFile As System.IO.Stream, ByVal thumbImageType As ImageTypeEnum) As Boolean

    ''' <summary>
    ''' Returns the thumbnail of a stream.
    ''' </summary>
    Function GetImage(ByVal nID As Integer, ByVal spFile As System.IO.Stream) As Boolean

    ''' <summary>
    ''' Gives the pixel size behind a ThumbSizeEnum value, used by the GetImage overload that takes
    ''' ThumbSizeEnum.
    ''' </summary>
    Function GetImageSize(ByVal size As ThumbSizeEnum) As Size

    ''' <summary>
    ''' Same as GetImage above bur uses predefined image sizes
    ''' </summary>
    Function GetImage(ByVal nID As Integer, ByVal size As ThumbSizeEnum, ByVal bGetIcon As Boolean) As Image

    ''' <summary>
    ''' Gets an Icon Image by its file name and wanted size.
    ''' </summary>
    ''' <returns>Icon file.</returns>
    Function GetIcon(ByVal sFile As String, ByVal size As IconSizeEnum) As Image

    ''' <summary>
    ''' Scale And Rotate
    ''' </summary>
    Function GetScaleAndRotate(ByVal sFile As String, ByRef imageData As ImageData, ByRef [error] As String) As Boolean

    ''' <summary>
    ''' pages and nPages are ByRef, so the implementation can hand them back to the caller.
    ''' </summary>
    Function AddPageNo(ByVal nId As Integer, ByRef pages As List(Of Integer), ByRef nPages As Integer) As String

    ''' <summary>
    ''' All four results come back only through the ByRef string parameters.
    ''' </summary>
    Sub GetImageInfo(ByRef sName As String, ByRef sFormat As String, ByRef sSize As String, ByRef sResolution As String)

    ''' <summary>
    ''' Releases all cached images and free memory.
    ''' </summary>
    Sub Reset()

End Interface
