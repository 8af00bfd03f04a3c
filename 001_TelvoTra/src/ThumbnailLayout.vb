' Declares only private layout state: image, thumbnail and icon sizes, spacing, point and cell
' lists, overall bounds, a visible area and a scale.
Imports System.Drawing
Imports System.Collections.Generic

Friend NotInheritable Class ThumbnailLayout
    Private m_imageSize As Size
    Private m_thumbSize As Size
    Private m_iconSize As Size
    Private m_spacing As Size
    Private m_positions As List(Of Point)
    Private m_cells As List(Of Rectangle)
    Private m_bounds As Rectangle
    Private m_visibleArea As Rectangle
    Private m_scale As Double
End Class
