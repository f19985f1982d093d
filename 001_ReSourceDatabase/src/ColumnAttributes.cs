/*
 * Defines attributes that attach an integer size or precision to any code element, plus a
 * ColumnTypes enum naming the column kinds.
 */
namespace ReSource.Database {
    using System;

    /// <summary>
    /// Usage is unrestricted, so any declaration may carry this attribute.
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public class ColumnSize : Attribute {
        public int Size { get; set; }
        public ColumnSize(int NewSize) {
            Size = NewSize;
        }
    }

    [AttributeUsage(AttributeTargets.All)]
    public class ColumnPrecision : Attribute {
        public int Precision { get; set; }
        public ColumnPrecision(int NewPrecision) {
            Precision = NewPrecision;
        }
    }

    public enum ColumnTypes {
        String,
        DateTime,
        Bit,
        TinyInt,
        Short,
        Int,
        BigInt,
        Float,
        Decimal,
        Xml,
    }
}
