/*
 * Converts text with bracket markup such as [B:text] or [IMG:name] into HTML and leaves text
 * outside the tags as it is. translate walks the input and calls GetStartIndex to find the
 * earliest of the five tag openers, which also stores that tag's kind in the tag field.
 * GetLengthOfCurrentTag then steps past the opener, and AddFormItem wraps the content up to the
 * next "]". Each found tag must be sized and wrapped before the next search overwrites the tag
 * field.
 */
using System;
using System.Linq;
namespace Translator
{
    public class clsTranslator
    {
        //constants........
        const string K_END_TAG = "]";
        /// <summary>
        /// No two openers can match at the same index because they differ by the second or third
        /// character, so GetStartIndex never sees a tie.
        /// </summary>
        const string K_IMAGE_TAG = "[IMG:";
        const string K_BOLD_TAG = "[B:";
        const string K_ITALIC_TAG = "[I:";
        const string K_UNDERLINE_TAG = "[U:";
        const string K_TITLE_TAG = "[TITLE:";
        const string K_SEPERATOR_MENU = ">";

        /// <summary>
        /// Kind codes kept in the tag field, each paired with the opener of the same name above.
        /// </summary>
        const int K_Tags_IMAGE = 1;
        const int K_Tags_BOLD = 2;
        const int K_Tags_ITALIC = 3;
        const int K_Tags_UNDERLINE = 4;
        const int K_Tags_TITLE = 5;
        //Variables......
        string strStoreFolder = "";
        string dir = "";
        /// <summary>
        /// Written by each GetStartIndex call that finds a tag, and read by GetLengthOfCurrentTag
        /// and AddFormItem for that same tag.
        /// </summary>
        int tag = 1;//by default we are treating img as the tag
        public clsTranslator(string storeFolder)
        {
            strStoreFolder = storeFolder;
            
        }

        /// <summary>
        /// For "a[B:x]b" the tag starts at 1, its content at 4 and its "]" at 5, which gives
        /// "a&lt;b&gt;x&lt;/b&gt;"; the tail from 6 then adds "b".
        /// </summary>
        public string translate(string strTextBox)
        {
            string sTemp = "";

            int iPosition = GetStartIndex(strTextBox,0);
            int OldPosition = 0;
            while (iPosition > -1)
            {
                //we need to pickup the string from old position to current position
                sTemp = sTemp + strTextBox.Substring(OldPosition, iPosition - OldPosition);
                // Skips the opener so iPosition points at the first content character.
                iPosition = iPosition + GetLengthOfCurrentTag();
                if (iPosition != -1)
                {
                    // Content runs to the first "]" after the opener, so it cannot itself contain
                    // "]".
                    OldPosition = strTextBox.IndexOf(K_END_TAG, iPosition);
                    if (OldPosition > -1)
                    {
                        //now sVal holds the content of the current tag
                        string sVal = strTextBox.Substring(iPosition, OldPosition - iPosition);
                        sTemp = sTemp + AddFormItem(sVal);
                    }
                    else OldPosition = iPosition - GetLengthOfCurrentTag() - 1; //a tag with no end stays as text from its start
                    // Searching from the larger value means that after an unclosed tag the search
                    // resumes at its content, so later tags are still found and the same opener is
                    // not matched again.
                    iPosition = GetStartIndex(strTextBox, Math.Max(OldPosition, iPosition));//shifting it to the next bookmark after this tag's end
                    // After a closed tag this skips the "]". After an unclosed one it lands on the
                    // opener's first character, so "a[B:x" comes back unchanged.
                    OldPosition = OldPosition + 1; //we need to start Labeling with character after the end
                }
            }
            // Adds whatever follows the last tag, or the whole input when no tag was found.
            sTemp = sTemp + strTextBox.Substring(OldPosition);

            return sTemp;
        }

        /// <summary>
        /// With store folder "pics", the content of [IMG:cat.png] becomes &lt;img
        /// src='pics/cat.png'&gt;. A tag value outside the five kinds returns the content
        /// unchanged.
        /// </summary>
        private string AddFormItem(string strContentTag)
        {
            //we need to wrap the content in the HTML of its tag
            switch (tag)
            {
                case K_Tags_IMAGE:
                    return "<img src='" + strStoreFolder + "/" + strContentTag + "'>" ;
                case K_Tags_BOLD :
                    return "<b>" +strContentTag+"</b>";
                case K_Tags_ITALIC:
                    return "<i>" +strContentTag + "</i>";
                case K_Tags_UNDERLINE :
                    return "<u>" +strContentTag + "</u>";
                case K_Tags_TITLE :
                    return "<h3>" +strContentTag + "</h3>";

            }
            return strContentTag;
        }



        /// <summary>
        /// The length used to step from a tag's start to its content, or 0 for an unknown kind.
        /// </summary>
        private int GetLengthOfCurrentTag()
        {
            switch (tag)
            {
                case K_Tags_IMAGE :
                    return K_IMAGE_TAG.Length;
                case K_Tags_BOLD :
                    return K_BOLD_TAG.Length;
                case K_Tags_ITALIC :
                    return K_ITALIC_TAG.Length;
                case K_Tags_UNDERLINE :
                    return K_UNDERLINE_TAG.Length;
                case K_Tags_TITLE :
                    return K_TITLE_TAG.Length;
            }
            return 0;
        }
        
        /// <summary>
        /// Returns -1 and leaves tag unchanged when no opener occurs at or after iStart.
        /// </summary>
        private int GetStartIndex(string input, int iStart)
        {
            int iImagePosition = input.IndexOf(K_IMAGE_TAG, iStart);
            int iBoldPosition = input.IndexOf(K_BOLD_TAG, iStart);
            int iItalicPosition = input.IndexOf(K_ITALIC_TAG, iStart);
            int iUnderLinePosition = input.IndexOf(K_UNDERLINE_TAG, iStart);
            int iTitlePosition = input.IndexOf(K_TITLE_TAG, iStart);
           
            if (IsSmallest(iImagePosition, iBoldPosition, iItalicPosition, iUnderLinePosition, iTitlePosition))
            {
                tag = K_Tags_IMAGE;
                return iImagePosition;
            }
            if (IsSmallest(iBoldPosition, iImagePosition, iItalicPosition, iUnderLinePosition, iTitlePosition))
            {
                tag = K_Tags_BOLD ;
                return iBoldPosition;
            }
            if (IsSmallest(iItalicPosition, iBoldPosition, iImagePosition, iUnderLinePosition, iTitlePosition))
            {
                tag = K_Tags_ITALIC ;
                return iItalicPosition;
            }
            if (IsSmallest(iUnderLinePosition, iBoldPosition, iItalicPosition, iImagePosition, iTitlePosition))
            {
                tag = K_Tags_UNDERLINE ;
                return iUnderLinePosition;
            }
            if (IsSmallest(iTitlePosition, iBoldPosition, iItalicPosition,iUnderLinePosition, iImagePosition))
            {
                tag = K_Tags_TITLE ;
                return iTitlePosition;
            }
            return -1;//end of string
        }

        /// <summary>
        /// True when mainI was found and no other found position comes before it; a -1 is ignored,
        /// so a single found tag wins over missing ones.
        /// </summary>
        private bool IsSmallest(int mainI, int i1, int i2, int i3, int i4)
        {
            if (mainI == -1)
            {
                return false;
            }
            if (mainI > i1 && i1 != -1)
            {
                return false;
            }
            if (mainI > i2&& i2 != -1)
            {
                return false;
            }
            if (mainI > i3 && i3 != -1)
            {
                return false;
            }
            if (mainI > i4 && i4 != -1)
            {
                return false;
            }
                
            return true;
        }
    }
}
