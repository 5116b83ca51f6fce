using NUnit.Framework;
using Translator;

[TestFixture]
public class TranslatorTests
{
    // Each tag kind; the earliest tag is taken first whatever its kind; images under the store folder.
    [TestCase("a[B:b]c", "a<b>b</b>c")]
    [TestCase("[TITLE:t] [U:u][I:i]", "<h3>t</h3> <u>u</u><i>i</i>")]
    [TestCase("x[IMG:p.png]y", "x<img src='s/p.png'>y")]
    // A tag with no end stays as it is; a tag opened inside another is ended by the outer tag's end.
    [TestCase("x[I:y] a[B:b", "x<i>y</i> a[B:b")]
    [TestCase("[B:x[I:y]z]", "<b>x[I:y</b>z]")]
    public void Translate(string markup, string html)
    {
        Assert.That(new clsTranslator("s").translate(markup), Is.EqualTo(html));
    }
}
