/*
 * Holds one animal's left and right images, its icon and an integer PicNum, all set together by
 * the constructor and each replaceable later through its property.
 */
using System;
using System.Drawing;

namespace DFishShow
{
    [Serializable]
    public class Animal
    {
        private Image lImage;

        private Image rImage;

        private Icon animalIcon;

        private int picNum;

        /// <summary>
        /// Stores the arguments exactly as given, with no null or range checks, so any image or
        /// icon may be null and PicNum may be negative.
        /// </summary>
        public Animal(Image LImage, Image RImage, Icon AnimalIcon, int PicNum)
        {
            lImage = LImage;
            rImage = RImage;
            animalIcon = AnimalIcon;
            picNum = PicNum;
        }
        public Image LImage
        {
            get { return lImage; }
            set { lImage = value; }
        }

        public Image RImage
        {
            get { return rImage; }
            set { rImage = value; }
        }

        public Icon AnimalIcon
        {
            get { return animalIcon; }
            set { animalIcon = value; }
        }

        public int PicNum
        {
            get { return picNum; }
            set { picNum = value; }
        }

    }
}
