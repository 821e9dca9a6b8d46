' Holds one color-map entry: a curvature, its matching radius, and a color, plus a 5 by 5 bitmap
' filled with that color for display. Curvature and Radius are kept as reciprocals. Setting either
' one stores it rounded to six decimals and then sets the other, and two flags stop the pair from
' calling each other back. Each setter and SetColor raises PropertyChanged, so views listening to
' the entry see every change.
Imports System.ComponentModel

Public Class ColorMapData
    Implements INotifyPropertyChanged

#Region "Fields"
    Private m_CurvatureChange As Boolean
    Private m_Curvature As Double
    Private m_RadiusChange As Boolean
    Private m_Radius As Double
    Private m_Color As Drawing.Color
    ''' <summary>
    ''' The swatch is created once and repainted in place by SetColor, and ColorMapDatas.Dispose
    ''' disposes it.
    ''' </summary>
    Private m_Image As Image = New Bitmap(5, 5)
#End Region

#Region "Methods"
    Public Sub New(ByVal Curvature As Double, ByVal color As Drawing.Color)
        Me.Curvature = Curvature
        Me.SetColor(color)
    End Sub
#End Region

#Region "Properties"
    Public Property Curvature() As Double
        Get
            Return m_Curvature
        End Get
        Set(ByVal value As Double)
            m_Curvature = Math.Round(value, 6)
            ' The event name is taken from the setter's reflected name, so "set_Curvature" becomes
            ' "Curvature".
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(DirectCast(System.Reflection.MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo).GetBaseDefinition.Name.Replace("set_", "")))
            ' Example: setting Curvature to 0.25 sets Radius to 4, and the Radius setter sees
            ' m_CurvatureChange and does not write back. Curvature 3 gives Radius 0.333333 after
            ' rounding, and zero or negative curvature gives Radius 0.
            If Not m_RadiusChange Then
                m_CurvatureChange = True
                If m_Curvature > 0 Then
                    Me.Radius = 1 / m_Curvature
                Else : Me.Radius = 0
                End If
                m_CurvatureChange = False
            End If
        End Set
    End Property
    Public Property Radius() As Double
        Get
            Return m_Radius
        End Get
        Set(ByVal value As Double)
            m_Radius = Math.Round(value, 6)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(DirectCast(System.Reflection.MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo).GetBaseDefinition.Name.Replace("set_", "")))

            If Not m_CurvatureChange Then
                m_RadiusChange = True

                ' Radius 0 gives Curvature 0. A negative radius such as -2 gives Curvature -0.5,
                ' and the Curvature setter skips its own recalculation because m_RadiusChange is
                ' set.
                If m_Radius = 0 Then
                    Me.Curvature = 0
                Else : Me.Curvature = 1 / m_Radius
                End If
                m_RadiusChange = False
            End If
        End Set
    End Property

    Public Function GetColor() As Drawing.Color
        Return Me.m_Color
    End Function
    Public Sub SetColor(ByVal c As Drawing.Color)
        Me.m_Color = c
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Me.m_Image)
            Using br As New SolidBrush(Me.m_Color)
                g.FillRectangle(br, 0, 0, Me.m_Image.Width, Me.m_Image.Height)
            End Using
        End Using
        ' "Image" is the notified name because the color itself is reachable only through GetColor
        ' and the repainted bitmap.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("Image"))
    End Sub
    Public ReadOnly Property Image() As Image
        Get
            Return Me.m_Image
        End Get
    End Property

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
#End Region

End Class
