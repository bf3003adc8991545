Namespace My.Resources

    ''' <summary>
    ''' The toolbar, window-button and banner images: blank placeholders of the sizes the form shows.
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property setup As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property save As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property printer As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property open_folder As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property new_doc As Bitmap = New Bitmap(32, 32)
        Friend ReadOnly Property red As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property green As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property yellow As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property banner7 As Bitmap = New Bitmap(1041, 198)
    End Module
End Namespace
