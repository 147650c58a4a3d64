<script type="text/javascript">
var checkup='flash';
var Red="";var Yellow="";var Amber=0;var passed=1;var runner=0;var counted=false;var blocked=false;
//**Red********;
//**Yellow***********;
//**Amber**************;
if (Red!="") passed=0;
// Red and Yellow hold the SHA-256 (hex, of the UTF-8 text) of the passwords: an entry is compared by its own.
function sha256(s){
 s=unescape(encodeURIComponent(s));
 var K=[],H=[],w=[],b=[],l=s.length*8,n=0,p,q,i,j,a,t1,t2;
 for(p=2;n<64;p++){ for(q=2;q*q<=p&&p%q;q++); if(q*q>p){ if(n<8) H[n]=Math.pow(p,1/2)*4294967296|0; K[n++]=Math.pow(p,1/3)*4294967296|0; } }
 function r(x,c){ return x>>>c|x<<(32-c); }
 for(i=0;i<s.length;i++) b[i>>2]|=s.charCodeAt(i)<<(24-i%4*8);
 b[l>>5]|=0x80<<(24-l%32);
 b[((l+64>>9)<<4)+15]=l;
 for(i=0;i<b.length;i+=16){
  a=H.slice(0);
  for(j=0;j<64;j++){
   w[j]=j<16 ? b[i+j]|0 : (r(w[j-15],7)^r(w[j-15],18)^w[j-15]>>>3)+w[j-16]+(r(w[j-2],17)^r(w[j-2],19)^w[j-2]>>>10)+w[j-7]|0;
   t1=a[7]+(r(a[4],6)^r(a[4],11)^r(a[4],25))+(a[4]&a[5]^~a[4]&a[6])+K[j]+w[j]|0;
   t2=(r(a[0],2)^r(a[0],13)^r(a[0],22))+(a[0]&a[1]^a[0]&a[2]^a[1]&a[2])|0;
   a=[t1+t2|0].concat(a); a[4]=a[4]+t1|0; a.length=8;
  }
  for(j=0;j<8;j++) H[j]=H[j]+a[j]|0;
 }
 for(s='',j=0;j<8;j++) s+=('0000000'+(H[j]>>>0).toString(16)).slice(-8);
 return s;
}
function triesKey(){ return 'MCQMtries:'+checkup; }
function triesUsed(){ return window.MCQMtries ? window.MCQMtries : 0; }
function Count(){
 if (counted || Amber<=0) return;
 counted=true;
 var n=triesUsed()+1;
 window.MCQMtries=n;
 if (n>Amber){ blocked=true; passed=0; }
}
function hw1(a,b,c){
 if (passed==1) return;
 var p=prompt(blocked ? 'You have used all the tries allowed for this quiz. Please enter the administrator password:' : 'Please enter the password for this quiz:','');
 if (p==null) return;
 if (!blocked && sha256(p)==Red){ passed=1; return; }
 if (Yellow!="" && sha256(p)==Yellow){ passed=1; blocked=false; window.MCQMtries=0; return; }
 alert('Sorry, the password is not correct.');
}
if (window.addEventListener) window.addEventListener('load', function(){ Count(); if (passed==0) hw1('Zero','','LD'); }, false);
</script>
