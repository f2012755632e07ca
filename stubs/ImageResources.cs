// Stand-in for the program's hidden image resources (ImageResources): the images are not in the
// source, so each is a blank placeholder.
using System.Drawing;

public static class ImageResources
{
    public static Image SplashLogo() { return new Bitmap(320, 200); }
    public static Image Favicon_Document { get { return new Bitmap(16, 16); } }
}
