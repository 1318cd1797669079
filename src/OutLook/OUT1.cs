/*
 * Plain data holder for one mail item: sender, recipients, restored title and content, attachment
 * names, point and error arrays, and a score, with no behavior beyond the dScore property.
 */
using System;
using System.Collections;

namespace OutLook
{
    public class OUT1:IOUT
    {
        public string sender;//发送人 
        public string receiver;//收件人 
        public string Title;//主题 
        public string content;//正文 
        public string CopySender;//抄送人
        public string RestoreTitle;//还原发送主题
        public string RestoreContent;//还原发送内容
        public int Flags;//附件状态

        public string ReceFileName;//接收附件文件名 
        public string SendFileName;//发送附件文件名
        public string[] points;//分数 Format:注释
        public string[] Errors;//错误信息
        private double _Score;
        /// <summary>
        /// Reads and writes the private _Score directly, with no checks.
        /// </summary>
        public double dScore
        {
            get { return this._Score; }
            set { this._Score = value; }
        }
        public ArrayList ErrorList;
        public string UserPath;
        public string[] UserPointArrs;
    }
}
