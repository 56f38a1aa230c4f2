''' <summary>
'''     Interaction logic for GalleryControl.xaml
''' </summary>
Public Partial Class GalleryControl
End Class
