Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class DataSetTests

    ''' <summary>
    ''' Round-trips the object through BinaryFormatter in memory. The stream must be rewound to 0
    ''' first, because Serialize leaves the position at the end and Deserialize would otherwise read
    ''' nothing.
    ''' </summary>
    Private Function SerializeAndBack(ByVal ds As Object) As Object
        Dim ms As New MemoryStream
        Dim bf As New BinaryFormatter
        bf.Serialize(ms, ds)
        ms.Position = 0
        Return bf.Deserialize(ms)
    End Function

    ''' <summary>
    ''' Writes the set as XML to memory and reads it into a fresh instance of the same typed set,
    ''' which supplies the tables that ReadXml fills. The rewind is needed for the same reason as in
    ''' SerializeAndBack.
    ''' </summary>
    Private Function XmlAndBack(Of T As {DataSet, New})(ByVal ds As T) As T
        Dim ms As New MemoryStream
        ds.WriteXml(ms)
        ms.Position = 0
        Dim dsBack As New T
        dsBack.ReadXml(ms)
        Return dsBack
    End Function

    ''' <summary>
    ''' Three rows added in order; the tests expect them to get Image_Number 0, 1 and 2.
    ''' </summary>
    Private Function PhotoList() As dsPhotoList
        Dim ds As New dsPhotoList
        ds.Photo.AddPhotoRow("IMG_01.jpg", "Lake")
        ds.Photo.AddPhotoRow("IMG_02.jpg", "Dock")
        ds.Photo.AddPhotoRow("IMG_03.jpg", "Boat")
        Return ds
    End Function

    <Fact>
    Public Sub PhotoRowsAreNumberedFoundAndRemoved()
        Dim ds As dsPhotoList = PhotoList()
        ' Image_Number is not passed to AddPhotoRow. The table is expected to assign it, starting
        ' at 0 and rising by 1 per row.
        Assert.Equal(New Integer() {0, 1, 2}, ds.Photo.Select().Select(Function(r) CType(r, dsPhotoList.PhotoRow).Image_Number).ToArray())
        Assert.Equal("Dock", ds.Photo.FindByImage_Number(1).Title)
        ' Looking up a number with no row gives Nothing rather than an exception.
        Assert.Null(ds.Photo.FindByImage_Number(7))
        ds.Photo.RemovePhotoRow(ds.Photo.FindByImage_Number(1))
        Assert.Equal(2, ds.Photo.Count)
        ' After removing "Dock", two rows remain and key 1 no longer finds a row.
        Assert.Null(ds.Photo.FindByImage_Number(1))
    End Sub

    <Fact>
    Public Sub PhotoListComesBackFromXml()
        Dim ds As dsPhotoList = XmlAndBack(PhotoList())
        Assert.Equal(3, ds.Photo.Count)
        Assert.Equal("IMG_03.jpg", ds.Photo.FindByImage_Number(2).Filename)
    End Sub

    <Fact>
    Public Sub PhotoListComesBackFromBinarySerialization()
        Dim ds As dsPhotoList = CType(SerializeAndBack(PhotoList()), dsPhotoList)
        Assert.Equal(3, ds.Photo.Count)
        ' ds.Photo(1) indexes by position and FindByImage_Number looks up by key, so the round
        ' trip must keep both the row order and the numbers.
        Assert.Equal("IMG_02.jpg", ds.Photo(1).Filename)
        Assert.Equal("Boat", ds.Photo.FindByImage_Number(2).Title)
    End Sub

    <Fact>
    Public Sub FilenameSelectIgnoresCase()
        ' DataTable.Select compares strings without regard to case by default, so 'img_01.jpg'
        ' matches exactly the "IMG_01.jpg" row.
        Assert.Single(PhotoList().Photo.Select("Filename = 'img_01.jpg'"))
    End Sub

    <Fact>
    Public Sub TypesComeBackFromXmlAndBinarySerialization()
        Dim ds As New dsTypes
        ds.Photo.AddPhotoRow("Landscape")
        ds.Photo.AddPhotoRow("Portrait")
        ' Both round trips go through the same assertions, so each must keep the row count, the
        ' order and the Type values.
        For Each dsBack As dsTypes In New dsTypes() {XmlAndBack(ds), CType(SerializeAndBack(ds), dsTypes)}
            Assert.Equal(2, dsBack.Photo.Count)
            Assert.Equal("Landscape", dsBack.Photo(0).Type)
            Assert.Equal("Portrait", dsBack.Photo(1).Type)
        Next
    End Sub

End Class
