/*
 * Checks how OutTInfo splits a '|' line into its fields and sums the points the user has earned.
 */
using System;
using Xunit;

namespace OutLook.Tests
{
    public class OutTInfoTests
    {
        [Fact]
        public void Parse_ReadsTheFields_AndScoresWhatIsMarked()
        {
            OutTInfo o = new OutTInfo("iswrite|t@mail.example|s@mail.example|cc@mail.example|会议通知|明天开会|agenda.txt|new.txt||e1,e2|1,<AT>2</AT>,3|extra");
            Assert.Equal(new[] { "iswrite", "t@mail.example", "s@mail.example", "cc@mail.example", "会议通知", "明天开会", "agenda.txt", "new.txt" },
                new[] { o.type, o.sender, o.receiver, o.CC, o.Title, o.content, o.FileName, o.NewFileName });
            Assert.Equal(0, o.Flags);
            Assert.Equal(new[] { "e1", "e2" }, o.Errors);
            // The <AT> tags are stripped from points; nothing is scored at first, so the score is
            // 0 until two entries are set: 2 + 3 = 5.
            Assert.Equal(new[] { "1", "2", "3" }, o.points);
            Assert.Equal(0, o.GetScore());
            o.UserScore[1] = o.points[1];
            o.UserScore[2] = o.points[2];
            Assert.Equal(5, o.GetScore());
            // Here the ninth field, index 8, holds 7, giving Flags 7; left empty, as above, it
            // gives 0.
            Assert.Equal(7, new OutTInfo("isreceive|a|b||||||7||0").Flags);
        }

        [Fact]
        public void Parse_RejectsALineOfFewerThanElevenFields()
        {
            Assert.Throws<IndexOutOfRangeException>(() => new OutTInfo("iswrite|t@mail.example|s@mail.example"));
        }
    }
}
