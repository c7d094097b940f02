using System.Drawing;
using Xunit;

public class LangTests
{
    // Each language's placeholder has its own colour, so a test can tell which language answered.
    private static Color Colour(Image image) => ((Bitmap)image).GetPixel(8, 8);

    [Fact]
    public void GetImage_RoutesEachLanguageToItsOwnImages()
    {
        var lang = new Lang1.Lang();
        Image one = lang.GetImage("pbSave_C.jpg", 1), two = lang.GetImage("pbSave_C.jpg", 2), three = lang.GetImage("pbSave_C.jpg", 3);
        Assert.NotNull(one);
        Assert.NotNull(two);
        Assert.NotNull(three);
        Assert.NotEqual(Colour(one), Colour(two));
        Assert.NotEqual(Colour(two), Colour(three));
        Assert.Null(lang.GetImage("pbSave_C.jpg", 4));
        Assert.Null(lang.GetImage("pbSave_C.jpg", 0));
    }

    [Fact]
    public void GetImage_GivesNullForAnUnknownName()
    {
        var lang = new Lang1.Lang();
        Assert.Null(lang.GetImage("pbNoSuchButton.jpg", 1));
        Assert.Null(lang.GetImage("pbNoSuchButton.jpg", 2));
    }

    [Fact]
    public void ScriptList_CountsEveryEmbeddedJpeg_AndGetImagesFindsAMixedCaseName()
    {
        var lang = new Lang1.Lang();
        Assert.Equal(lang.ScriptsArrayList.Count, lang.ScriptCount);
        Assert.Contains("Lang2.pbSave_C.jpg", lang.ScriptsArrayList.ToArray());
        // The embedded names are mixed case; the upper-cased argument is compared without regard to case.
        Assert.NotNull(lang.GetImages("Lang1.pbSave_C.jpg"));
    }
}
