using NUnit.Framework;
using Translator;

[TestFixture]
public class TranslatorTests
{
    [Test]
    public void BoldTag()
    {
        Assert.That(new clsTranslator("s").translate("a[B:b]c"), Is.EqualTo("a<b>b</b>c"));
    }
}
