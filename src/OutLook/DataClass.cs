/*
 * Holds shared static state and parses one pipe-delimited mail task record into an OutTInfo, whose
 * per-point user marks start at zero and are summed by GetScore. The constructor fills every field
 * from the split line, so later code only writes UserScore and UserErrorTips and reads them back.
 */
using System;
using System.Collections.Generic;

namespace OutLook
{
    public class DataClass
    {
        public static List<OutTInfo> OutModels;
        public static string UserDir;

    }
    public class OutTInfo :IOutType
    {
        public string type;//数据类型 
        public string sender;//发送人 
        public string receiver;//收件人 
        public string Title;//主题 
        public string content;//正文 
        public string CC;//抄送人 
        public string[] points;//分数 Format:注释
        public string[] Errors;//错误信息 
        public int Flags;//附件状态

        public string FileName;//附件文件名 
        public string NewFileName;//教师发送文件名
        public string[] UserScore;//用户打分
        public List<string> UserErrorTips; 
        public OutTInfo(string _line)
        {
            // The line needs at least eleven '|' fields; fewer throws IndexOutOfRangeException at
            // the first missing index.
            string[] s = _line.Split('|');
            type = s[0];
            sender = s[1];
            receiver = s[2];
            CC = s[3];
            Title = s[4];
            content = s[5];
            FileName = s[6];
            NewFileName = s[7];
            // An empty flag field becomes 0; non-numeric text throws FormatException.
            Flags = "" == s[8] ? 0:Convert.ToInt32(s[8]);
            Errors = s[9].Split(',');
            points = s[10].Split(',');
            UserErrorTips=new List<string>();
            // One mark per point, e.g. "a<AT>x</AT>,b" gives points "ax" and "b" with UserScore
            // "0" and "0".
            UserScore = new string[points.Length];
            for (int i = 0; i < UserScore.Length; i++)
            {
                UserScore[i] = "0";
                points[i] = points[i].Replace(@"<AT>", "").Replace(@"</AT>", "");
            }
        }

        public float GetScore()
        {
            float score = 0;
            foreach (string mark in UserScore)
            {
                // Each mark must parse as an integer, so "2" and "3" sum to 5.
                score += Convert.ToInt32(mark);
            }
            return score;
        }
        public List<string> GetErrorTips()
        {
            
            return UserErrorTips;
        }
    }
}
