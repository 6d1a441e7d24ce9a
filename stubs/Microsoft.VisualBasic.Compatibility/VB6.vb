' Stands in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not to be had.
' It holds only what the program calls: VB6.TwipsToPixelsY and the PictureBoxArray of frmAbout.
' The members sit in namespace Microsoft.VisualBasic.Compatibility.VB6, so both "VB6.X" (after
' Imports Microsoft.VisualBasic.Compatibility) and the fully qualified name resolve.
Option Strict Off
Option Explicit On

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Unit conversions of the upgraded forms. A module, so its members are reached as VB6.Name.
    ''' </summary>
    Public Module Support

        ''' <summary>
        ''' Converts a height in twips to pixels at 96 dpi, where 15 twips make one pixel. For
        ''' example 5500 twips give 366.67 pixels.
        ''' </summary>
        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            TwipsToPixelsY = Y / 15
        End Function

    End Module

    ''' <summary>
    ''' The control array of picture boxes the upgrade made of a VB6 Picture1(). frmAbout only
    ''' creates it with the form's components and brackets it with BeginInit/EndInit; it holds no
    ''' picture box there.
    ''' </summary>
    Public Class PictureBoxArray
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            If Not Container Is Nothing Then Container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
